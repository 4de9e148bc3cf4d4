' Fills the shared grid grd with one chosen list: short messages in a given state, login sessions,
' three fixed security levels, role groups, roles, users, or the child departments of the selected
' tree node. Most routines rebuild the grid columns, record on m_oState which column numbers hold
' the id, name or similar fields, load the rows, and on error report through EchoError before
' leaving by MyExit. The role, user and department lists apply a pending sort described by
' m_bOrder, m_sSortName and m_oSort, then clear the flag and name, so a sort request must be
' stored before the list is rebuilt.
Option Strict Off
Option Explicit On

Namespace FenvaVex
Partial Public Class uo_SM
	Inherits Uo_BaseControl

	'操作员状态
    '排序 
    Dim m_bOrder As Boolean
    ''' <summary>
    ''' Column name handed to grd.Sort; cleared to "" after the sort has been applied.
    ''' </summary>
    Dim m_sSortName As String
    ''' <summary>
    ''' Sort direction handed to grd.Sort; unlike the flag and name it is never reset, so it keeps
    ''' the last direction set.
    ''' </summary>
    Dim m_oSort As SortOrder


    ''' <summary>
    ''' Column layout depends on state: a zero-width id column and four text columns always, a
    ''' send-time column unless ToSend, and an error column only for Sended. For example, Sending
    ''' gives six columns and SetRow receives six values.
    ''' </summary>
    Private Sub ShowGrid_Sms(ByVal state As CESEnum_SmState)
        Dim Sm As CESType_Sms
        Dim Sms As ESSmsQ
        Dim smSend As CESType_SmSend
        Dim i As Integer
        Sms = New ESSmsQ
        Sms.Connect(g_newConnState)
        On Error GoTo MyErr
        With grd
            .ClearCols()

            .AddCol("", 0, , Ocx11.MyGrid.CESEnum_GridColDataType.BO_TYPE_STRING_TYPE, , , , , True, , , )
            .AddCol(ResourceControl.LoadResString(50064), 200, , Ocx11.MyGrid.CESEnum_GridColDataType.BO_TYPE_STRING_TYPE, , , , , True, , , )
            .AddCol(ResourceControl.LoadResString(50239), 200, , Ocx11.MyGrid.CESEnum_GridColDataType.BO_TYPE_STRING_TYPE, , , , , True, , , )
            .AddCol(ResourceControl.LoadResString(50065), 200, , Ocx11.MyGrid.CESEnum_GridColDataType.BO_TYPE_STRING_TYPE, , , , , True, , , )
            .AddCol(ResourceControl.LoadResString(50066), 200, , Ocx11.MyGrid.CESEnum_GridColDataType.BO_TYPE_STRING_TYPE, , , , , True, , , )
            .ChkMultiSelect = True
            If state <> CESEnum_SmState.CESEnum_SmState_ToSend Then
                .AddCol(ResourceControl.LoadResString(50067), 200, , Ocx11.MyGrid.CESEnum_GridColDataType.BO_TYPE_DATE_TYPE, , , , , True, , , )
            End If

            '如果是已发送的
            If state = CESEnum_SmState.CESEnum_SmState_Sended Then
                .AddCol(ResourceControl.LoadResString(50068), 200)
            End If
        End With
        ' Messages are filtered by state and the logged-in app id; RowCount is set to the full
        ' count first so every index 0..Count-1 exists for SetRow.
        Sm = Sms.GetAll(state, g_newConnState.loginInfo.appId)
        grd.RowCount = Sm.Count

        For i = 0 To Sm.Count - 1
            smSend = Sm(i)
            If state = CESEnum_SmState.CESEnum_SmState_ToSend Then
                With grd
                    .SetRow(i, smSend.SmId, smSend.CreTime, smSend.UserName, smSend.MobilePhone, smSend.SmText)
                End With
            ElseIf state = CESEnum_SmState.CESEnum_SmState_Sended Then
                '已发送的
                With grd
                    .SetRow(i, smSend.SmId, smSend.CreTime, smSend.UserName, smSend.MobilePhone, smSend.SmText, smSend.SendTime, smSend.ErrDesc)
                End With
            ElseIf state = CESEnum_SmState.CESEnum_SmState_Sending Then
                With grd
                    .SetRow(i, smSend.SmId, smSend.CreTime, smSend.UserName, smSend.MobilePhone, smSend.SmText, smSend.SendTime)
                End With
            End If
        Next
' MyErr reports the error once and resumes here, so the routine ends without filling further rows.
MyExit:
        Return
MyErr:
        EchoError(Err.Number, Err.Description, , True)
        Resume MyExit

    End Sub

    '获取会话列表
    Private Sub ShowGrid_Sess()
        Dim row As Integer
        Dim rowCount As Integer
        Dim sess As ESSessions = New ESSessions
        Dim oRepo As ESSessionRepo = New ESSessionRepo()

        Dim lClientType As CESEnum_LoginType

        On Error GoTo MyErr


        ' Six columns: a hidden id, four session fields and a login type name built from the enum
        ' below.
        With grd
            .ClearCols()
            .AddCol("id", 0)
            .AddCol(LoadResString(50072), 1000)
            .AddCol(LoadResString(50073), 2000)
            .AddCol(LoadResString(50074), 3000)
            .AddCol(LoadResString(50075), 2000)

            .AddCol(LoadResString(50270, "登录类型"), 2000)

            .MultiSelect = True
        End With

        ' Only Id is assigned here, so the other m_oState column fields keep whatever an earlier
        ' list set.
        With m_oState
            .Id = 1
        End With


        Call oRepo.Connect(g_newConnState)
        sess = oRepo.GetList(ModUIPubDef.g_newConnState.loginInfo.appId)
        ' GetList returns Nothing on failure; the repository's own error number and text are
        ' raised so MyErr shows them.
        If (sess Is Nothing) Then
            Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
        End If

        rowCount = sess.Count
        ' An empty list leaves by MyExit without touching RowCount.
        If (rowCount = 0) Then GoTo MyExit
        grd.RowCount = rowCount

        Dim logintypename As String
        For row = 0 To rowCount - 1
            ' Reset per row so a login type missing from the Select Case shows blank instead of
            ' the previous row's name.
            logintypename = ""
            With sess.Item(row)
                lClientType = .LoginType
                Select Case lClientType
                    Case CESEnum_LoginType.CESEnum_LoginType_PC
                        logintypename = ResourceControl.LoadResString(50271, "客户端")
                    Case CESEnum_LoginType.CESEnum_LoginType_Web
                        logintypename = ResourceControl.LoadResString(50272, "网页")
                    Case CESEnum_LoginType.CESEnum_LoginType_APP
                        logintypename = ResourceControl.LoadResString(50273, "旧版移动应用")
                    Case CESEnum_LoginType.CESEnum_LoginType_Wxqy
                        logintypename = ResourceControl.LoadResString(50274, "企业微信")
                    Case CESEnum_LoginType.CESEnum_LoginType_IOS
                        logintypename = ResourceControl.LoadResString(50275, "IOS应用")
                    Case CESEnum_LoginType.CESEnum_LoginType_Android
                        logintypename = ResourceControl.LoadResString(50276, "安卓应用")
                    Case CESEnum_LoginType.CESEnum_LoginType_WxGzh
                        logintypename = ResourceControl.LoadResString(50280, "微信公众号")
                    Case CESEnum_LoginType.CESEnum_LoginType_DingTalk
                        logintypename = ResourceControl.LoadResString(50281, "钉钉应用")


                End Select
                grd.SetRow(row, .Id, .UserName, .Computer, .Ip, .BeginTime, logintypename)
            End With
        Next
MyExit:
        sess = Nothing
        Exit Sub
MyErr:
        EchoError(Err.Number, Err.Description, , True)
        Resume MyExit

    End Sub


    Private Sub ShowGrid_security()
        With grd
            .ClearCols()
            .MultiSelect = False
            .AddCol("id", 0)
            .AddCol(LoadResString(50130), 300)
        End With


        ' Fixed list with ids 1 to 3 and resource-string names; no data access and no error
        ' handler here.
        grd.RowCount = 3
        grd.SetRow(0, 1, LoadResString(50126))
        grd.SetRow(1, 2, LoadResString(50127))
        grd.SetRow(2, 3, LoadResString(50128))

        With m_oState
            .Id = 1
            .Name = 2
        End With
    End Sub

    '获取权限组列表
    Private Sub ShowGrid_roleGroup()
        Dim i As Integer
        Dim rowCount As Integer
        Dim oRoleGroups As ESRoleGroups
        Dim oRoleGroup As ESRoleGroup
        oRoleGroups = New ESRoleGroups

        On Error GoTo MyErr
        With grd
            .ClearCols()
            .MultiSelect = False
            .AddCol("id", 0)
            .AddCol(LoadResString(50121), 200)
        End With

        With m_oState
            .Id = 1
            .Name = 2
        End With

        ' One grid row per group, holding its id and name.
        oRoleGroups = SimpleQry.GetRoleGroups()

        rowCount = oRoleGroups.Count
        If rowCount = 0 Then GoTo MyExit
        grd.RowCount = rowCount

        For i = 0 To rowCount - 1
            oRoleGroup = oRoleGroups.Item(i)
            With oRoleGroup
                grd.SetRow(i, .Id, .Name)
            End With

        Next
MyExit:
        oRoleGroups = Nothing
        Exit Sub
MyErr:
        EchoError(Err.Number, Err.Description, , True)
        Resume MyExit
    End Sub

    '获取角色列表
    Private Sub ShowGrid_role()
        Dim i As Integer
        Dim rowCount As Integer
        Dim byDeptNo As String
        Dim bSortDirect As Boolean '是否按单位自身的类别
        Dim oRoles As ESRoles
        Dim oRole As ESRole
        oRoles = New ESRoles

        On Error GoTo MyErr
        With grd
            .ClearCols()

            .AddCol("id", 0)
            .AddCol(LoadResString(50111), 200)
            .AddCol(LoadResString(50096), 80)
            .AddCol(LoadResString(60059, "分类全名称"), 150)
            .AddCol(LoadResString(50112), 300)
            .AddCol(LoadResString(50080), 100)
            .AddCol(LoadResString(50081), 100)
            .AddCol(LoadResString(50113), 150, , Ocx11.MyGrid.CESEnum_GridColDataType.BO_TYPE_DATE_TYPE)
            .MultiSelect = True
        End With

        With m_oState
            .Id = 1
            .Name = 2
            .BuiltIn = 3
        End With

        byDeptNo = ""
        bSortDirect = False
        ' True only for a department administrator who is not a system administrator. For example
        ' such a user with chargeDeptId "D01" gets byDeptNo "D01" and bSortDirect True;
        ' administrators and ordinary users get "" and False.
        If (Not ModUIPubDef.goUser.IsAdministrator) AndAlso Not (Not ModUIPubDef.goUser.IsDeptAdmin) Then
            If g_newConnState.loginInfo.chargeDeptId <> "" Then
                byDeptNo = g_newConnState.loginInfo.chargeDeptId
                bSortDirect = True
            End If
        End If
        '取角色调整处理，只要单位的
        oRoles = SimpleQry.GetRoles(False, byDeptNo, bSortDirect)
        rowCount = oRoles.Count
        If rowCount = 0 Then GoTo MyExit


        ' Rows are added one at a time below because the path filter may skip roles, so the final
        ' count can be less than rowCount.
        grd.RowCount = 0


        For i = 0 To rowCount - 1
            oRole = oRoles.Item(i)
            ' Keeps a role when its Path contains the selected key between dots, or when no key is
            ' selected. With ItemKey "5", the path ".1.5.9." matches but ".15." does not.
            If oRole.Path.Contains("." & m_oState.ItemKey & ".") Or m_oState.ItemKey = "" Then
                grd.RowCount = grd.RowCount + 1
                With oRole

                    ' IIf evaluates both branches, so the built-in label is loaded for every row
                    ' even when a blank is shown.
                    grd.SetRow(grd.RowCount - 1, .Id, .Name, IIf(.BuiltIn, ResourceControl.LoadResString(50097), ""), .ClassFullName, .Description, .CreUName, .UpdUName, .UpdTime)
                End With
            End If

            oRole = Nothing
        Next

        ' The pending sort runs after all rows are in, then the flag and name are cleared so it
        ' applies only once.
        If m_bOrder Then
            Call grd.Sort(m_sSortName, m_oSort)
        End If

        If m_bOrder Then
            m_bOrder = False
            m_sSortName = ""
        End If
MyExit:
        oRoles = Nothing
        Exit Sub
MyErr:
        EchoError(Err.Number, Err.Description, , True)
        Resume MyExit
    End Sub



    '获取用户列表
    Private Sub ShowGrid_user(Optional ByVal deptNo As String = "")

        Dim rowCount As Integer
        Dim visibleFields As String
        Dim oUserRep As ESUserRepo = New ESUserRepo()

        Dim data As System.Data.DataTable

        On Error GoTo MyErr

        ' Unlike the other lists, columns come from the data table itself; the m_oState numbers
        ' refer to columns of that table.
        grd.FilteringEnabled = True
        With m_oState
            .Id = 1
            .Name = 2
            .BuiltIn = 6
            .FpEnabled = 13

        End With
        Call oUserRep.Connect(g_newConnState, "", "")

        Dim rs As CLDBCommon.IESRecordset
        ' With a department number, only that department's users are read; otherwise users of
        ' every department in goUser.ChargeDeptIds.
        If (deptNo <> "") Then
            Dim deptId As Integer = SimpleQry.DeptIdByNo(deptNo)
            rs = oUserRep.GetRs(deptId)
            If rs Is Nothing Then
                Err.Raise(oUserRep.ErrNumber, , oUserRep.ErrDescription)
            End If

        Else
            rs = oUserRep.GetRsInDepts(goUser.ChargeDeptIds)
            If rs Is Nothing Then
                Err.Raise(oUserRep.ErrNumber, , oUserRep.ErrDescription)
            End If
        End If

        data = TransData.TransRs(rs, "")

        ' visibleFields is a comma list of column indexes passed to SetDataSource; fingerprint
        ' mode shows fewer columns.
        If ModUIPubDef.g_oHome.UseFingerPrint Then
            visibleFields = "1,13,14" '登录名+安全级别+允许指纹登录
        Else
            visibleFields = "1,11,12,13,14"
        End If

        ' Feature levels below 3 also show column 10; for example, no fingerprint and feature 2
        ' gives "1,11,12,13,14,10".
        If g_newConnState.loginInfo.feature < 3 Then
            visibleFields = visibleFields & ",10"

        End If

        If Not (data Is Nothing) Then

            grd.SetDataSource(data, visibleFields, "")
        End If

        rowCount = data.Rows.Count

        ' With zero rows the pending sort is not applied and m_bOrder stays True for the next list
        ' that has rows.
        If (rowCount <> 0) Then
            If m_bOrder Then
                Call grd.Sort(m_sSortName, m_oSort)


            End If

            If m_bOrder Then
                m_bOrder = False
                m_sSortName = ""
            End If
        End If
MyExit:
        oUserRep = Nothing
        Exit Sub
MyErr:
        EchoError(Err.Number, Err.Description, , True)
        Resume MyExit
    End Sub

    '获取单位列表
    Private Sub ShowGrid_dept()


        Dim row As Integer
        Dim counts As Integer


        Dim treeType As SMTvType = SMTvType.Org
        Dim dept As ESDept
        Dim Node As TreeNode
        Dim deptNo As String = String.Empty
        Dim deptName As String
        Node = Nothing
        On Error GoTo MyErr

        With grd
            .ClearCols()

            .AddCol("id", 0)
            .AddCol(LoadResString(50123), 100)
            .AddCol(LoadResString(50124), 250)
            .AddCol(LoadResString(50125), 100)
            .MultiSelect = True
        End With


        With m_oState

            ' Here the id and name sit in columns 2 and 3, not 1 and 2 as in the other lists.
            .Id = 2
            .Name = 3

        End With

        ' Rows come from the children of the selected tree node, not from a query; with no
        ' children the routine exits at once, leaving any pending sort in place.
        counts = tv.CurrentNode.Nodes.Count

        If counts = 0 Then Exit Sub

        grd.RowCount = counts

        ' The counter is 1-based: the first pass takes the first child, later passes step to the
        ' next sibling, and row - 1 gives the grid index.
        For row = 1 To counts


            If row = 1 Then
                Node = tv.CurrentNode.Nodes(0)
            Else
                Node = Node.NextNode
            End If

            ' The department number is split out of the node's key, while the shown name is taken
            ' from the node text.
            TvNodeKey.SplitNodeKey(Node.Name, treeType, deptNo)

            deptName = Node.Text


            ' Department details such as id and IsOrg come from the cached m_oDepts collection,
            ' looked up by that number.
            dept = m_oDepts.Item(deptNo)

            ' The last column shows resource text 50097 when the department is an organisation,
            ' otherwise text 60085.
            grd.SetRow(row - 1, dept.Id, deptNo, deptName, IIf(dept.IsOrg, ResourceControl.LoadResString(50097), ResourceControl.LoadResString(60085)))

        Next
        If m_bOrder Then
            Call grd.Sort(m_sSortName, m_oSort)
        End If

        If m_bOrder Then
            m_bOrder = False
            m_sSortName = ""
        End If

MyExit:
        dept = Nothing
        Node = Nothing
        treeType = Nothing

        Exit Sub
MyErr:
        EchoError(Err.Number, Err.Description, , True)
        Resume MyExit
    End Sub

End Class
End Namespace
