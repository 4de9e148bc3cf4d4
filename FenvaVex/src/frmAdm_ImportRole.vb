' Imports roles from an Excel sheet. ReadExcel calls OrderArr to move each parent row ahead of its
' children, then appends the rows (name, description, parent role) to grdNew. cmdValid_Click flags
' the rows that fail its checks, and cmdOk_Click saves the rows with no flag and moves them into
' grdOld, which lists the roles already stored. Two pipe-delimited name strings hold the shared
' state: m_sAvailableName lists the names in grdOld, and m_sNewName lists the names read from
' Excel. m_bValid records whether the current rows have been validated, and cmdOk_Click validates
' first when it is False, because validation also sets m_iNewId, the count of IDs to request.
Option Strict Off
Option Explicit On

Imports   System.Runtime.InteropServices
Imports  ESBasic
Imports  CLDBCommon
Imports ESCore
Imports ESFrame11
Imports ESMBManager
Imports ESMBCore
Imports VB = Microsoft.VisualBasic
Namespace FenvaVex
Friend Class frmAdm_ImportRole
	Inherits BaseDialogForm
	
	''' <summary>
	''' Set True only after a full pass of cmdValid_Click, and cleared by moving rows and after an
	''' import, so the next OK validates the rows again before saving.
	''' </summary>
	Private m_bValid As Boolean
	''' <summary>
	''' Names of the roles shown in grdOld, kept as "|a|b|"; it is extended after each import, so
	''' imported names then count as existing.
	''' </summary>
	Private m_sAvailableName As String
	'在要导入的角色中，每一行的角色名称
	Private m_sNewName As String
	''' <summary>
	''' Written to the error column of a row that fails a check; cmdOk_Click saves only rows whose
	''' error column is empty.
	''' </summary>
	Private Const cstError As String = "X"

	'最大的、还没有创建的新角色ID
	Private m_iNewId As Integer

	''' <summary>
	''' These column numbers index both the array read from Excel and the grid columns; the first
	''' four also match the order of grdOld's columns.
	''' </summary>
	Private Enum grdCol
        GrdColRole = 1
        GrdColDesc = 2
        GrdColSuperRole = 3
        GrdColRoleId = 4
        GrdColError = 5
        GrdColErrCause = 6
	End Enum


    Private Sub cmdBroswer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBroswer.Click
        On Error GoTo ErrHandle
        Dim sFile As String
        sFile = SelectFileDlg("xls;*.xlsx", True, "")
        If sFile = "" Then
            Exit Sub
        End If
        txtSelect.Text = sFile
        ' ReadExcel appends to grdNew rather than replacing it, so choosing several files in turn
        ' gathers all their rows.
        ReadExcel(sFile)

L0:
        Exit Sub
' Errors are shown through ErrorControl, then Resume L0 leaves the handler normally.
ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
    End Sub
    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
        grdNew.UpRow(-1)	'上移
        SetUpDownEnabled()
        ' Row order decides whether a parent is saved before its child in cmdOk_Click, so any move
        ' marks the last validation as stale.
        m_bValid = False
    End Sub

    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        grdNew.DownRow(-1)	'下移
        SetUpDownEnabled()
        m_bValid = False
    End Sub

    ''' <summary>
    ''' The first row can only move down, the last only up, and with zero or one row neither button
    ''' is enabled.
    ''' </summary>
    Private Sub SetUpDownEnabled()
        If grdNew.RowCount = 0 Or grdNew.RowCount = 1 Then    '最多只有一行则上下均不能移动
            cmdUp.Enabled = False
            cmdDown.Enabled = False
            Exit Sub
        End If

        If grdNew.CurrentRowIndex = 0 Then    '只能下移
            cmdUp.Enabled = False
            cmdDown.Enabled = True
        ElseIf grdNew.CurrentRowIndex = grdNew.RowCount - 1 Then   '只能上移
            cmdUp.Enabled = True
            cmdDown.Enabled = False
        Else
            cmdUp.Enabled = True
            cmdDown.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same rule as SetUpDownEnabled, but it uses e.RowIndex, the row being entered, instead of the
    ''' grid's current row index.
    ''' </summary>
    Private Sub grdNew_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdNew.RowEnter
        If grdNew.RowCount = 0 Or grdNew.RowCount = 1 Then  '最多只有一行则上下均不能移动
            cmdUp.Enabled = False
            cmdDown.Enabled = False
            Exit Sub
        End If

        If e.RowIndex = 0 Then    '只能下移
            cmdUp.Enabled = False
            cmdDown.Enabled = True
        ElseIf e.RowIndex = grdNew.RowCount - 1 Then   '只能上移
            cmdUp.Enabled = True
            cmdDown.Enabled = False
        Else
            cmdUp.Enabled = True
            cmdDown.Enabled = True
        End If

    End Sub
    '读取Excel数据填入 grdNew 中
    Private Function ReadExcel(ByVal fileName As String) As Boolean
        Dim iLoop As Integer
        '要读取的行数
        Dim iRowCount As Integer
        Dim iColCount As Integer
        Dim vArrr As Object
        Dim iLastRowGrd As Integer
        Dim iColLoop As Integer
        On Error GoTo ErrHandle
        If Trim(fileName) = "" Then
            Exit Function
        End If
        ' The first array row is taken as the header, which is why data is read from array row
        ' iLoop + 1; a result that is not an array ends the read, returning False.
        vArrr = CesControl.ReadXlsData(fileName, 1, 0, False)
        If Not IsArray(vArrr) Then
            Exit Function
        End If

        ' Parents are moved above their children before copying, so in grid order a parent's ID is
        ' assigned in cmdOk_Click before a child needs it.
        OrderArr(vArrr)
        iRowCount = UBound(vArrr, 1)
        iColCount = UBound(vArrr, 2)
        iLastRowGrd = grdNew.RowCount
        ' Grows the grid by one row per data row: with 2 existing rows and a 4-row array (header
        ' plus 3 rows), RowCount becomes 5 and array rows 2 to 4 fill grid rows 2 to 4.
        grdNew.RowCount = grdNew.RowCount + iRowCount - 1
        For iLoop = 1 To iRowCount - 1
            ' A row with an empty name is skipped, but its grid row was already allocated, so it
            ' stays blank and cmdValid_Click flags it for having no name.
            If CStr(vArrr(iLoop + 1, grdCol.GrdColRole)) <> "" Then
                For iColLoop = 1 To iColCount
                    ' Only the name, description and parent columns are copied; RoleId and the two
                    ' error columns are filled later by validation and saving.
                    If iColLoop > grdCol.GrdColSuperRole Then  '超过了上级角色列，
                        Exit For
                    End If
                    grdNew.Text(iLastRowGrd + iLoop - 1, iColLoop) = vArrr(iLoop + 1, iColLoop)
                Next
                ' Each non-empty name read is added to m_sNewName, so validation accepts it as a
                ' parent before it exists in the database.
                m_sNewName = m_sNewName & vArrr(iLoop + 1, grdCol.GrdColRole) & "|"
            End If
        Next
        grdNew.AutoResizeColumns()
        ' Delete and validate are enabled only while the first tab is selected, the same rule
        ' sTab_SelectedIndexChanged applies.
        cmdDelete.Enabled = sTab.SelectedIndex = 0 And grdNew.RowCount > 0
        cmdValid.Enabled = cmdDelete.Enabled
        cmdOk.Enabled = grdNew.RowCount > 0
        ReadExcel = True
L0:
        Exit Function

ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
    End Function
    '使得上级处于下级的前面
    Private Sub OrderArr(ByRef arr As Object(,))
        'arr的第一行是列标题，所以只读取从第二行开始的数据
        Dim iLoop As Integer
        Dim iLoop2 As Integer
        Dim iSwap As Integer

        ' Holds the three columns being swapped; columns after the third are not moved.
        Dim vTemp(2) As String
        ' Column 3 holds the parent name that is matched against column 1 names, so a sheet with
        ' fewer columns keeps its read order.
        If UBound(arr, 2) < 3 Then
            Exit Sub
        End If

        ' Each row is swapped with the later row named as its parent, and the row moved up is
        ' checked again, a bounded number of times. With data rows C
        ' (parent B), B (parent A) and A, the first row becomes B and then A, leaving A, C, B; the
        ' second row then swaps C with B, giving A, B, C.
        For iLoop = 1 To UBound(arr, 1)
            iSwap = 0
            For iLoop2 = iLoop To UBound(arr, 1)
                ' Row iLoop's parent name is compared only with names from row iLoop downward; a
                ' parent already above needs no move.
                If arr(iLoop, 3) = arr(iLoop2, 1) Then
                    vTemp(0) = arr(iLoop2, 1)
                    vTemp(1) = arr(iLoop2, 2)
                    vTemp(2) = arr(iLoop2, 3)
                    arr(iLoop2, 1) = arr(iLoop, 1)
                    arr(iLoop2, 2) = arr(iLoop, 2)
                    arr(iLoop2, 3) = arr(iLoop, 3)

                    arr(iLoop, 1) = vTemp(0)
                    arr(iLoop, 2) = vTemp(1)
                    arr(iLoop, 3) = vTemp(2)
                    iSwap = iSwap + 1
                    ' Restarts are capped at the row count. Without the cap, two rows naming each
                    ' other as parent would swap back and forth forever; after the cap the scan
                    ' just continues downward.
                    If iSwap <= UBound(arr, 1) Then
                        iLoop2 = iLoop
                    End If
                End If
            Next
        Next

    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Dim lLoop As Long
        ' Any error while removing rows is ignored and the loop goes on.
        On Error Resume Next
        ' Only Yes deletes; No and Cancel leave the grid unchanged.
        If MsgBox(ResourceControl.LoadResString("R51215"), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Information, ResourceControl.LoadResString("R51612")) = _
            MsgBoxResult.Yes Then
            ' Each selected row's Index is read at the moment it is removed, so earlier removals
            ' leave no stale index behind.
            For lLoop = grdNew.SelectedRows.Count - 1 To 0 Step -1
                grdNew.Rows.RemoveAt(grdNew.SelectedRows(lLoop).Index)
            Next
        End If

        If grdNew.RowCount = 0 Then
            cmdDelete.Enabled = False
            cmdValid.Enabled = False
            cmdOk.Enabled = False
        End If
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim iLoop As Integer
        Dim iAddCount As Integer
        Dim iId As Integer
        Dim iSuperRow As Integer


        On Error GoTo ErrHandle
        If grdNew.RowCount = 0 Then '如果grid没有内容就直接返回
            Exit Sub
        End If

        ' Validates here when the rows changed since the last check, so the error flags and
        ' m_iNewId match the current grid.
        If m_bValid = False Then
            cmdValid_Click(cmdValid, New System.EventArgs())
        End If
        Dim oRoleRepo As New ESRoleRepo
        Dim oRole As New ESRole
        Dim dba As IDBAccessor = CLDBCommon.DBHelper.CreateDba(g_newConnState, "")
        ' m_iNewId is the number of rows that passed validation; when it is zero, nothing is
        ' written.
        If m_iNewId = 0 Then
            GoTo L0
        End If

        ' The count m_iNewId is passed in, and the result is used as the first of that many
        ' consecutive IDs in grid order: a first ID of 100 with three valid rows gives 100, 101
        ' and 102.
        iId = DBHelper.GetSysId(g_newConnState, CESEnum_SysId.enumSyidRole, m_iNewId, "")
        oRoleRepo.Connect(g_newConnState, "", "")
        For iLoop = 0 To grdNew.RowCount - 1
            If grdNew.Text(iLoop, grdCol.GrdColError) = "" Then
                iAddCount = iAddCount + 1
                oRole = New ESRole

                With oRole
                    .Name = grdNew.Text(iLoop, grdCol.GrdColRole)
                    .Description = grdNew.Text(iLoop, grdCol.GrdColDesc)
                    .CreUid = g_newConnState.loginInfo.userId
                    .CreUName = g_newConnState.loginInfo.userName
                    .SuperRoleName = grdNew.Text(iLoop, grdCol.GrdColSuperRole)
                    If .SuperRoleName <> "" Then
                        .HasSuperRole = True
                        ' A parent listed in m_sAvailableName is a stored role, so its ID is read
                        ' from grdOld's RoleId column.
                        If InStr(m_sAvailableName, "|" & .SuperRoleName & "|") > 0 Then
                            iSuperRow = grdOld.FindRow(grdCol.GrdColRole, .SuperRoleName, 0)
                            .SuperRoleId = CInt(grdOld.Text(iSuperRow, grdCol.GrdColRoleId))
                        Else
                            ' Otherwise the parent is another imported row. Its RoleId is filled
                            ' only if that row was saved earlier in this loop, so a parent placed
                            ' below its child leaves the ID empty and raises the error.
                            iSuperRow = grdNew.FindRow(grdCol.GrdColRole, .SuperRoleName, 0)
                            If String.IsNullOrEmpty(grdNew.Text(iSuperRow, grdCol.GrdColRoleId)) Then
                                Err.Raise(-2147169956, , ResourceControl.GetErrMsg(ResourceControl.LoadResString("51548", "上级部门 @ 不存在"), grdNew.Text(iLoop, 3)))
                            End If
                            .SuperRoleId = CInt(grdNew.Text(iSuperRow, grdCol.GrdColRoleId))
                        End If
                    Else
                        .HasSuperRole = False
                    End If
                    .Id = iId + iAddCount - 1
                    ' Written back so later child rows can find this ID and the row carries its ID
                    ' into grdOld.
                    grdNew.Text(iLoop, grdCol.GrdColRoleId) = .Id

                    ' A failed save raises the repository's error, which jumps to ErrHandle and
                    ' skips both the commit and the move into grdOld.
                    If Not oRoleRepo.Save(oRole, dba) Then
                        Err.Raise(oRoleRepo.ErrNumber, , oRoleRepo.ErrDescription)
                    End If
                End With
            End If
        Next
        dba.CommitTrans()
        '将刚才导入到数据库中的数据也保存在grdOld中
        For iLoop = grdNew.RowCount - 1 To 0 Step -1
            '如果在数据库中已经存在，说明刚才导入到数据库中了
            If grdNew.Text(iLoop, grdCol.GrdColError) = "" Then
                grdOld.RowCount = grdOld.RowCount + 1
                grdOld.SetRow(grdOld.RowCount - 1, grdNew.Text(iLoop, grdCol.GrdColRole), grdNew.Text(iLoop, grdCol.GrdColDesc), _
                              grdNew.Text(iLoop, grdCol.GrdColSuperRole), grdNew.Text(iLoop, grdCol.GrdColRoleId))
                ' Names just imported count as existing, so a later import of the same name is
                ' flagged by validation.
                m_sAvailableName = m_sAvailableName & grdNew.Text(iLoop, grdCol.GrdColRole) & "|"
                ' The loop runs from the last row up, so removing a row leaves the indexes of the
                ' rows still to visit unchanged.
                grdNew.Rows.RemoveAt(iLoop)
            End If
        Next

        If grdNew.RowCount = 0 Then
            cmdDelete.Enabled = False
            cmdValid.Enabled = False
            cmdOk.Enabled = False
        End If

            ' Cleared so the remaining rows are validated again before the next import.
            m_bValid = False
L0:
            dba = Nothing
            oRole = Nothing

            Exit Sub
ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0

    End Sub
	
	''' <summary>
	''' Runs every check on every row, writing cstError and a message on failure; when several
	''' checks fail on a row, the message of the last failing check is kept.
	''' </summary>
	Private Sub cmdValid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdValid.Click
		Dim iLoop As Integer
		Dim sName As String

		On Error GoTo ErrHandle

        ' Names of the earlier rows in this pass, stored as "|a|b|" like the other name lists.
        sName = "|"	'存放本次已经遍历的全部名称
		m_iNewId = 0   '最大的、还没有创建的新角色ID

        For iLoop = 0 To grdNew.RowCount - 1
			'名称不能为空
            If grdNew.Text(iLoop, grdCol.GrdColRole) = "" Then
                grdNew.Text(iLoop, grdCol.GrdColError) = cstError
                grdNew.Text(iLoop, grdCol.GrdColErrCause) = ResourceControl.LoadResString("R51613")
            End If
            '名称不能已经存在
            If InStr(m_sAvailableName, "|" & grdNew.Text(iLoop, grdCol.GrdColRole) & "|") > 0 Then
                grdNew.Text(iLoop, grdCol.GrdColError) = cstError
                grdNew.Text(iLoop, grdCol.GrdColErrCause) = ResourceControl.LoadResString("R51618")
            End If
            '本次导入角色中不能有重名的
            If InStr(sName, "|" & grdNew.Text(iLoop, grdCol.GrdColRole) & "|") > 0 Then
                grdNew.Text(iLoop, grdCol.GrdColError) = cstError
                grdNew.Text(iLoop, grdCol.GrdColErrCause) = ResourceControl.LoadResString("R51619")
            End If

            ' The name is added only after the duplicate check, so the first row with a name
            ' passes and later rows with that name are flagged.
            sName = sName & grdNew.Text(iLoop, grdCol.GrdColRole) & "|"

            If grdNew.Text(iLoop, grdCol.GrdColSuperRole) <> "" Then
                '上级角色非空时进行判断
                If InStr(m_sAvailableName, "|" & grdNew.Text(iLoop, grdCol.GrdColSuperRole) & "|") = 0 And _
                   InStr(m_sNewName, "|" & grdNew.Text(iLoop, grdCol.GrdColSuperRole) & "|") = 0 Then
                    '上级部门必须要么已在数据库中要么在待导入的Excel中
                    grdNew.Text(iLoop, grdCol.GrdColError) = cstError
                    grdNew.Text(iLoop, grdCol.GrdColErrCause) = ResourceControl.LoadResString("R51620")
                End If
            End If

            '名称长度不能太长
            If VB.Len(grdNew.Text(iLoop, grdCol.GrdColRole)) > 50 Then
				grdNew.Text(iLoop,grdCol.GrdColError) = cstError
				grdNew.Text(iLoop,grdCol.GrdColErrCause) = ResourceControl.LoadResString("R51621")
			End If

            ' Only a row with no error flag has its message cleared and adds one to m_iNewId, the
            ' number of IDs cmdOk_Click will request.
            If grdNew.Text(iLoop, grdCol.GrdColError) = "" Then
                grdNew.Text(iLoop, grdCol.GrdColErrCause) = ""
                m_iNewId = m_iNewId + 1
            End If
        Next
		m_bValid = True

L0:
        Exit Sub
ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
	End Sub
	
	''' <summary>
	''' Fills grdOld with every existing role and builds m_sAvailableName from their names.
	''' </summary>
	Private Sub frmAdm_ImportRole_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
		Dim oRoles As New ESRoles
		Dim iLoop As Integer


		On Error GoTo ErrHandle

		InitGrdHeading()

		cmdDelete.Enabled = False
		cmdValid.Enabled = False
		cmdOk.Enabled = False
		oRoles = SimpleQry.GetRoles(True, "", False)

        sTab.SelectedIndex = 0
        ' Both lists start as "|", so every name is wrapped in pipes and InStr on "|name|" matches
        ' whole names only: "|Admin|" is not found in "|Administrator|".
        m_sAvailableName = "|"
        m_sNewName = "|"
        ' With no stored roles, grdOld stays empty and the buttons stay disabled until a file is
        ' read.
        If oRoles.Count() = 0 Then
            Exit Sub
        End If

        grdOld.RowCount = oRoles.Count()
        For iLoop = 0 To oRoles.Count() - 1
            grdOld.SetRow(iLoop, oRoles.Item(iLoop).Name, oRoles.Item(iLoop).Description, oRoles.Item(iLoop).SuperRoleName, oRoles.Item(iLoop).Id)
            m_sAvailableName = m_sAvailableName & oRoles.Item(iLoop).Name & "|"
		Next
        grdOld.AutoResizeColumns()

L0:
		oRoles = Nothing

        Exit Sub
ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0

	End Sub

	''' <summary>
	''' Gives grdNew six columns and grdOld four, in grdCol order; the RoleId column has width 0, so
	''' it holds the ID without showing it.
	''' </summary>
	Private Sub InitGrdHeading()
		On Error Resume Next

        With grdNew
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R51613", "角色名称"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_GridColNoEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_GridColText, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R51614", "角色说明"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_GridColNoEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_GridColText, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R51615", "上级角色"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_GridColNoEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_GridColText, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol("RoleId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_GridColNoEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_GridColText, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R51616", "检查错误"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_GridColNoEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_GridColText, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R51617", "错误原因"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_GridColNoEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_GridColText, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)

            .RowCount = 0
        End With
        With grdOld
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R51613", "角色名称"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_GridColNoEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_GridColText, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R51614", "角色说明"), 180, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_GridColNoEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_GridColText, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R51615", "上级角色"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_GridColNoEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_GridColText, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol("RoleId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_GridColNoEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_GridColText, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)

            .RowCount = 0
        End With

	End Sub

    Private Sub sTab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sTab.SelectedIndexChanged
        Static iPrevSTab_Index As Short = sTab.SelectedIndex
        On Error Resume Next
        ' Delete and validate work on grdNew, so they are enabled only on the first tab and only
        ' when it has rows; OK keeps its state.
        cmdDelete.Enabled = sTab.SelectedIndex = 0 And grdNew.RowCount > 0
        cmdValid.Enabled = sTab.SelectedIndex = 0 And grdNew.RowCount > 0

        iPrevSTab_Index = sTab.SelectedIndex
    End Sub

End Class
End Namespace
