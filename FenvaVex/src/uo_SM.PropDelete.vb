' Edits properties of, and deletes, the items listed in the grid for whichever kind of tree node
' is current, choosing the routine by m_oState.NodType. PropItem and DeleteItem read the row's Id
' and Name from the grid columns named in m_oState. Each per-type routine then confirms with the
' user, connects a repository object through g_newConnState and runs the operation. A repository
' failure is turned into a raised error from its ErrNumber/ErrDescription, and on success the tree
' nodes (tv), the m_oDepts cache or the grid are refreshed. Multi-row deletes pass comma-separated
' id lists, and IfNotDel or IfNotDelRole then report ids that the repository did not delete.
Imports ESBasic.ObjectManagement
Imports ESBasic.Helpers

Imports ESBasic
Imports ESBasic.Security
Imports ESCef
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Imports ESDataPortal


Namespace FenvaVex

Partial Public Class uo_SM
    Inherits Uo_BaseControl


#Region "操作具体节点"

    '删除自动任务
    Private Sub DeleteAutoTask()
        ' An empty grid returns before any prompt is shown.
        If Me.grd.RowCount = 0 Then
            Exit Sub
        End If
        ' Column 1 holds the task names, which are used only to build the confirmation text; the
        ' ids used for deletion come from column 0.
        Dim sItem As String = ""
        For Each row As DataGridViewRow In Me.grd.SelectedRows
            Call AppItemToList(CStr(row.Cells(1).Value), sItem)
        Next
        ' Only an explicit Yes continues; any other dialog result cancels.
        If Not EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R57741", "确定要删除 @ ?"), sItem), ErrorControl.QuestionStyle()).Equals(Windows.Forms.DialogResult.Yes) Then
            Exit Sub
        End If
        Dim o As New ESAFPlanRepo
        Dim cst As CESTypeConnState = g_newConnState
        cst.db = "ESSystem"
        o.Connect(cst)

        For Each row As DataGridViewRow In Me.grd.SelectedRows
            ' Rows are deleted one by one. This Sub has no error handler, so a failure raises to
            ' the caller part way through: rows already deleted stay deleted, and the refresh and
            ' the UpdateTask message below are skipped.
            If Not o.DeleteById(CInt(row.Cells(0).Value)) Then
                Err.Raise(o.ErrNumber, , o.ErrDescription)
            End If
        Next

        Me.RefreshNode_()
        ' Sent only after the node has been refreshed, so the UpdateTask message follows a
        ' completed batch.
        m_fIM.SendESMsg(CESEnum_IMesop.UpdateTask)


    End Sub
    ''' <summary>
    ''' Works on the current row, not the whole selection. Node types without a Case here do
    ''' nothing.
    ''' </summary>
    Private Sub PropItem()
        Dim sId As String
        Dim sName As String
        If Me.grd.RowCount <= 0 Then Exit Sub

        ' The Id and Name column indexes come from m_oState, so they follow the layout of the
        ' current node type.
        sId = grd.Text(grd.CurrentRowIndex, m_oState.Id)
        sName = grd.Text(grd.CurrentRowIndex, m_oState.Name)

        Select Case m_oState.NodType
            Case SMTvType.Company, SMTvType.Dept

                Call DeptProp(sId)

            Case SMTvType.Role

                Call EditRole(sName, CInt(sId))

            Case SMTvType.RoleGroup

                Call EditRoleGroup(sName)

            Case SMTvType.User, SMTvType.UserDept

                Call EditUser(CInt(sId), "")

            Case SMTvType.DelTaskLog

                Call EditDelTaskData()
            Case SMTvType.SnapTemplate, SMTvType.NFSTemplate
                ' For folder templates the Id cell may hold a compound "|"-separated key;
                ' NFSFolderProp parses it.
                Call NFSFolderProp(sId)


            Case SMTvType.AutoTask
                Call EditAutoTask(False)


        End Select
    End Sub

    '=================================
    '修改部门
    '   no: 节点标识
    '=================================

    Private Sub DeptProp(ByVal no As String)
        ' GetDeptProp_ fills key, bNew, lbl and lType by reference. These defaults apply only
        ' until that call overwrites them.
        Dim key As String = ""
        Dim bNew As Boolean
        Dim lType As Integer

        bNew = False
        Dim lbl As String = ""
        lType = 0

        On Error GoTo L0

        ' A False result becomes error 50001, which the handler at L0 reports with the parent
        ' control's text as the title.
        If Not GetDeptProp_(no, key, bNew, lbl, lType) Then
            Err.Raise(50001, "", ErrorControl.GetErrMsg(ResourceControl.LoadResString(CStr(50001)), ""))
        End If
        Call EditDept(no, lbl, bNew, lType)

        ' Stops normal flow from falling into the L0 error handler.
        Exit Sub
L0:
        Call EchoError(Err.Number, Err.Description, Me.Parent.Text)
    End Sub

    '修改文件柜目录
    Private Sub NFSFolderProp(ByVal key As String)
        Dim oFolder As cNFSFolder
        Dim frm As frmAdm_NFSRegFolder
        Dim aId() As String
        Dim fId As Integer

        ' An empty key returns before the form is created and before error handling is enabled.
        If key = "" Then Exit Sub
        frm = New frmAdm_NFSRegFolder

        On Error GoTo L0


        ' A compound key takes its folder id from the seventh field. For example, "a|b|c|d|e|f|15"
        ' gives 15, and a plain "15" also gives 15. A non-numeric value raises into L0.
        If InStr(key, "|") > 0 Then
            aId = Split(key, "|")
            fId = CInt(aId(6))
        Else
            fId = CInt(key)
        End If
        Dim o As New NFSFolderRepo
        o.Connect(g_newConnState)

        ' GetOne's failure is detected through ErrNumber, not through its return value.
        oFolder = o.GetOne(fId)
        If o.ErrNumber <> 0 Then
            Err.Raise(o.ErrNumber, , o.ErrDescription)
        End If

        frm.UpdateFolder(oFolder)

        ' The tree is rebuilt only when a_OK is set after UpdateFolder.
        If frm.a_OK Then
            ' Removes node key 22 and rebuilds it with InitNFS. Then node 24 or node 23 is
            ' refreshed, depending on the folder's UseFor. Any other UseFor value refreshes
            ' neither.
            Me.tv.Remove(TvNodeKey.NodeKey(22))

            InitNFS()
            If oFolder.UseFor = NFSUseFor.File Then
                RefreshNode_(TvNodeKey.NodeKey(24))
            ElseIf oFolder.UseFor = NFSUseFor.QZ Then
                RefreshNode_(TvNodeKey.NodeKey(23))
            End If


        End If

        Exit Sub

L0:
        Call EchoError(Err.Number, Err.Description, Me.Parent.Text)
    End Sub

#End Region '操作具体节点

#Region "删除检测、删除"

    '=================================================
    '删除节点下的所有明细数据
    '=================================================
    Private Sub DeleteItem()
        Dim sID As String
        Dim sName As String
        Dim sKey As String
        Dim row As DataGridViewRow

        ' The mail node types list their rows in UoData.dataGrid; every other type uses grd, so
        ' the emptiness check must look at the matching grid.
        If m_oState.NodType = SMTvType.MailSuccSend Or m_oState.NodType = SMTvType.MailWaitSend Or m_oState.NodType = SMTvType.MailHSend Then
            If Me.UoData.dataGrid.RowCount <= 0 Then Exit Sub
        Else
            If Me.grd.RowCount <= 0 Then Exit Sub
        End If


        sID = String.Empty
        sName = String.Empty

        ' For organisation, role and user types, IsCanDelete may rewrite sID and sName by
        ' reference. With a multi-row selection they become comma lists of the rows that are not
        ' built in. With a single built-in row they become empty, so the delete routine called
        ' next returns at once.
        If m_oState.NodType = SMTvType.Company Or m_oState.NodType = SMTvType.Dept Or _
         m_oState.NodType = SMTvType.Role Or m_oState.NodType = SMTvType.RoleGroup Or _
         m_oState.NodType = SMTvType.User Or m_oState.NodType = SMTvType.UserDept Or m_oState.NodType = SMTvType.Company_OnlyRead Then
            sID = grd.Text(grd.CurrentRowIndex, m_oState.Id)
            sName = grd.Text(grd.CurrentRowIndex, m_oState.Name)

            Call IsCanDelete(m_oState.NodType, sID, sName)
        End If

        Select Case m_oState.NodType
            Case SMTvType.Company, SMTvType.Dept
                sKey = ""
                For Each row In Me.grd.SelectedRows
                    ' Column 2 text from every selected row becomes the name list for the prompt;
                    ' the ids come from sID.
                    Call AppItemToList(row.Cells(2).Value.ToString, sKey)
                Next
                Call DeleteDept(sID, sKey)

            Case SMTvType.Role

                sKey = ""
                For Each row In Me.grd.SelectedRows

                    ' Rows whose column 2 matches resource string 50097 are left out of the prompt
                    ' names, matching the built-in filter in IsCanDelete.
                    If row.Cells(2).Value = ResourceControl.LoadResString(CStr(50097)) Then
                    Else
                        Call AppItemToList(row.Cells(1).Value.ToString, sKey)
                    End If
                Next
                Call DeleteRole(sID, sKey)

            Case SMTvType.RoleGroup

                ' Passes column 2 of the current row as the second argument.
                Call DeleteRoleGroup(sID, grd.Text(grd.CurrentRowIndex, 2))

            Case SMTvType.User, SMTvType.UserDept, SMTvType.Company_OnlyRead

                Call DeleteUser(sID, sName)

            Case SMTvType.DelTaskLog
                ' Column 1 is used only in the prompt; DeleteDelTaskData reads the key from column
                ' 2 itself.
                Call DeleteDelTaskData(grd.Text(grd.CurrentRowIndex, 1))
            Case SMTvType.MailWaitSend

                Call DeleteMailWait()
                
            Case SMTvType.MailHSend

                ' The second argument is the mail state, 1 = failed and 2 = sent, as documented on
                ' DeleteEmailSucc.
                Call DeleteEmailSucc(0, 1)  '发送失败邮件 

            Case SMTvType.MailSuccSend

                DeleteEmailSucc(0, 2)   '发送成功邮件

            Case SMTvType.SnapTemplate, SMTvType.NFSTemplate
                Call DeleteNFSFolder(grd.Text(grd.CurrentRowIndex, m_oState.Id), grd.Text(grd.CurrentRowIndex, m_oState.Name))
            Case SMTvType.Scene, SMTvType.Proce, SMTvType.Project, SMTvType.Page
                Call DeleteSm()

            Case SMTvType.AutoTask
                Call DeleteAutoTask()

        End Select
    End Sub

    '=============================================================
    '检测是否能删除节点key下的记录
    '   tp  :  节点类型,如角色，用户
    '=============================================================
    Private Sub IsCanDelete(ByVal tp As SMTvType, Optional ByRef key As String = "", Optional ByRef name As String = "")
        Dim bBuilt As Boolean
        Dim bID As Boolean
        Dim i As Integer
        Dim sBuilt As String = ""
        Dim iTotalRow As Integer

        ' The BuiltIn column is read only when the grid has at least that many columns; otherwise
        ' no row counts as built in.
        bID = Me.grd.ColumnCount >= m_oState.BuiltIn
        iTotalRow = Me.grd.Rows.GetRowCount(DataGridViewElementStates.Selected)
        '多选一个或者没有选择
        If iTotalRow > 1 Then
            key = ""
            name = ""
            ' For example, selected rows A(id 3, built in), B(id 5) and C(id 8) give sBuilt "A",
            ' key "5,8" and name "B,C".
            For i = 0 To iTotalRow - 1
                bBuilt = False
                If bID Then
                    bBuilt = grd.Text(Me.grd.SelectedRows(i).Index, m_oState.BuiltIn) = ResourceControl.LoadResString(CStr(50097))
                End If
                If bBuilt Then
                    If sBuilt = "" Then
                        sBuilt = grd.Text(Me.grd.SelectedRows(i).Index, m_oState.Name)
                    Else
                        sBuilt = sBuilt & "," & grd.Text(Me.grd.SelectedRows(i).Index, m_oState.Name)
                    End If
                Else
                    If key = "" Then
                        key = grd.Text(Me.grd.SelectedRows(i).Index, m_oState.Id)
                        name = grd.Text(Me.grd.SelectedRows(i).Index, m_oState.Name)
                    Else
                        key = key & "," & grd.Text(Me.grd.SelectedRows(i).Index, m_oState.Id)
                        name = name & "," & grd.Text(Me.grd.SelectedRows(i).Index, m_oState.Name)
                    End If
                End If
            Next
        Else
            If bID Then

                ' If the single row is built in, key and name are cleared. Otherwise they keep the
                ' values the caller passed in.
                bBuilt = grd.Text(grd.CurrentRowIndex, m_oState.BuiltIn) = ResourceControl.LoadResString(CStr(50097))
            End If
            If bBuilt Then
                sBuilt = grd.Text(grd.CurrentRowIndex, m_oState.Name)
                key = ""
                name = ""
            End If
        End If

        ' Only Role and User/UserDept show a message. For other types, built-in rows are still
        ' dropped from key, but no message is shown.
        If sBuilt <> "" Then
            Select Case tp
                Case SMTvType.Role

                    '内部角色 @ 不能删除。
                    Call EchoMsg(sBuilt & ResourceControl.LoadResString(CStr(50143)), ResourceControl.LoadResString(CStr(14)))
                Case SMTvType.User, SMTvType.UserDept

                    '内部用户 @ 不能删除。
                    Call EchoMsg(sBuilt & ResourceControl.LoadResString(CStr(50181)), ResourceControl.LoadResString(CStr(14)))
                Case Else
            End Select
        End If
    End Sub

    '删除等待发送的Email
    Private Sub DeleteMailWait()
        Try
            Dim iPosition As Integer
            ' The id column shifts to index 2 when column 1 is the "_rowNum" row-number column;
            ' otherwise the id is in column 1.
            iPosition = IIf(Me.UoData.dataGrid.Columns(1).Name = "_rowNum", 2, 1)

            Dim sIDList As String = ""
            For i As Integer = 0 To Me.UoData.dataGrid.RowCount - 1
                ' Uses the checkbox state of each row rather than the grid selection.
                If Me.UoData.dataGrid.Checked(i) Then

                    AppItemToList(Me.UoData.dataGrid.Text(i, iPosition), sIDList)
                End If
            Next
            If sIDList = "" Then
                EchoMsg(ResourceControl.LoadResString(CStr(50267), "请选择要删除的邮件"))
                Exit Sub
            End If

            If EchoMsg(ResourceControl.LoadResString(CStr(50211)), System.Windows.Forms.MessageBoxButtons.YesNo) <> System.Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
            Dim oMailQ As New ESMailQ()

            ' Unlike the other mail routine, this one connects explicitly to the ESSystem
            ' database.
            oMailQ.Connect(g_newConnState, "ESSystem")
            If Not oMailQ.DeleteMailWait(sIDList) Then
                Throw New System.Exception(oMailQ.ErrDescription)
            End If

            Me.RefreshGrid()
        Catch ex As Exception
            EchoError(ex)
        End Try
    End Sub
    Private Sub DeleteNFSFolder(ByVal key As String, name As String)
        Dim fID As Integer
        Dim aID() As String
        Dim oFolder As NFSFolderRepo
        Dim oMFolder As cNFSFolder
        Dim cFolders As cNFSFolders
        Dim i As Integer
        Dim j As Integer
        Dim lnum As Long

        If key = "" Then Exit Sub
        ' Strips a "(*)" marker and everything after it from the display name. For example,
        ' "Docs(*)" gives InStr 5, and Remove(4) leaves "Docs".
        If InStr(name, "(*)") > 0 Then
            lnum = InStr(name, "(*)")
            name = name.Remove(lnum - 1)
        End If
        ' The key is parsed as in NFSFolderProp, but before On Error is set, so a non-numeric id
        ' raises to the caller instead of reaching L1.
        If InStr(key, "|") > 0 Then
            aID = Split(key, "|")
            fID = CInt(aID(6))
        Else
            fID = CInt(key)
        End If

        On Error GoTo L1

        ' Only a No answer cancels here; other dialog results go on to the delete.
        If EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R57741", "确定要删除 @ ?"), name), ErrorControl.QuestionStyle()).Equals(DialogResult.No) Then Exit Sub

        oFolder = New NFSFolderRepo
        oFolder.Connect(g_newConnState)

        oMFolder = oFolder.GetOne(fID)
        If oFolder.ErrNumber <> 0 Then
            Err.Raise(oFolder.ErrNumber, , oFolder.ErrDescription)
        End If
        ' Counts every folder used for files. With more than one, this default folder cannot be
        ' deleted until another folder is made the default; for example, three file folders give j
        ' = 3 and the delete is refused. Otherwise a second confirmation (50232) is required.
        If oMFolder.DftAttSpace = True Then
            cFolders = New cNFSFolders
            cFolders = oFolder.GetAll()
            j = 0
            For i = 0 To cFolders.Count - 1
                Dim t = cFolders.Item(i)
                If t.UseFor = NFSUseFor.File Then
                    j = j + 1
                End If
            Next
            If j > 1 Then
                MsgBox(ResourceControl.LoadResString("50231", "该根目录为系统默认网盘根目录，请先设置其他系统网盘目录为默认根目录。"))
                cFolders = Nothing
                Exit Sub
            End If
            If MsgBox(ErrorControl.GetErrMsg(ResourceControl.LoadResString(CStr(50232)), name), vbYesNo, ResourceControl.LoadResString(CStr(14))) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' CanDelete is checked before Delete, and each failure raises into L1 with the
        ' repository's error.
        If Not oFolder.CanDelete(fID) Then
            Err.Raise(oFolder.ErrNumber, , oFolder.ErrDescription)
        End If

        If Not oFolder.Delete(fID) Then
            Err.Raise(oFolder.ErrNumber, , oFolder.ErrDescription)
        End If
        Call EchoMsg(ErrMsg(50277, name))

        '删除节点
        Me.tv.Remove(TvNodeKey.NodeKey(22))

        ' Unlike the property edit, the rebuilt node 22 itself is refreshed.
        InitNFS()
        RefreshNode_(TvNodeKey.NodeKey(22))
L0:
        oMFolder = Nothing
        Exit Sub
' After the error is shown, Resume L0 clears the error state and exits through the common cleanup.
L1:
        Call EchoError(Err.Number, Err.Description, Me.Parent.Text)
        Resume L0
    End Sub
    '删除部门、公司的过程
    '   -传入的key为跟节点，级后的所有子节点(包括自己)将被删除
    'key:     节点标识
    ' name:     所选择的名称[供提示]
    Private Sub DeleteDept(ByVal key As String, ByVal name As String)
        Dim aID() As String
        Dim i As Integer

        If key = "" Then
            Exit Sub
        End If

        Dim oDept As New ESDeptRepo
        Dim sDel As String = ""

        On Error GoTo L1

        If EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R57741", "确定要删除 @ ?"), name), ErrorControl.QuestionStyle()).Equals(DialogResult.Yes) Then
            oDept.Connect(g_newConnState)

            ' A single id goes to Delete. Several ids go to Delete_n, which returns the ids
            ' actually deleted in sDel; some may be skipped.
            aID = Split(key, ",")
            If UBound(aID) = 0 Then
                If Not oDept.Delete(key) Then
                    Err.Raise(oDept.ErrNumber, , oDept.ErrDescription)
                End If
                sDel = key
            Else
                If Not oDept.Delete_n(key, sDel) Then
                    Err.Raise(oDept.ErrNumber, , oDept.ErrDescription)
                End If
            End If

            ' Reports any requested department that did not appear in sDel.
            Call IfNotDel(key, sDel)

            ' If nothing was deleted, the tree and cache cleanup below is skipped.
            If sDel = "" Then
                GoTo L0
            End If

            aID = Split(sDel, ",")
            For i = 0 To UBound(aID)
                ' Removes both the node under the current type and the matching UserDept node.
                tv.Remove(TvNodeKey.NodeKey(m_oState.NodType, aID(i)))

                '清楚缓存，加载用户时如此处没有清掉，将导致后面节点打不开
                tv.Remove(TvNodeKey.NodeKey(SMTvType.UserDept, aID(i)))
                m_oDepts.Remove(aID(i))
            Next

            '删除节点
            Call RefreshNode_()
        End If
L0:
        oDept = Nothing
        Exit Sub
' The handler shows the error and ends the Sub without passing through L0.
L1:
        Call EchoError(Err.Number, Err.Description)

    End Sub

    Private Sub DeleteDelTaskData(ByVal name As String)
        Dim oDelTaskForNFS As New ESDelTaskRepo()
        Dim lKey As String
        Dim dbtDeletButton As System.Windows.Forms.MessageBoxButtons

        On Error GoTo L0

        dbtDeletButton = MessageBoxButtons.YesNo
        If EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R57741", "确定要删除 @ ?"), name), dbtDeletButton, ResourceControl.LoadResString("R0000", "CAD服务器")).Equals(Windows.Forms.DialogResult.Yes) Then

            ' Guards against the case where no current row exists (negative index) after the
            ' prompt.
            If Me.grd.CurrentRowIndex >= 0 Then
                lKey = Me.grd.Text(Me.grd.CurrentRowIndex, 2)
                oDelTaskForNFS.Connect(g_newConnState)

                If Not oDelTaskForNFS.Delete(lKey) Then
                    Err.Raise(oDelTaskForNFS.ErrNumber, , oDelTaskForNFS.ErrDescription)
                End If

                '删除节点
                Call RefreshNode_()

            End If

        End If

        oDelTaskForNFS = Nothing
        Exit Sub
L0:
        Call EchoError(Err.Number, Err.Description)

    End Sub

#Region "邮件操作"

    '删除已发送邮件
    '   state: 邮件状态 0:等待发送 ; 1:发送失败 ; 2:发送成功
    Private Sub DeleteEmailSucc(Optional ByVal key As Integer = 0, Optional ByVal state As Integer = 1)

        Dim oMailQ As New ESMailQ

        '确认是否删除
        If Me.UoData.dataGrid.RowCount = 0 Then
            EchoMsg(ResourceControl.LoadResString("R50248", "邮件列表已经为空！"))
            Exit Sub
        End If
        If EchoMsg(ResourceControl.LoadResString("R50216", "确定要清空吗？"), ErrorControl.QuestionStyle(), _
               ResourceControl.LoadResString(CStr(14))).Equals(DialogResult.Yes) Then
            oMailQ.Connect(g_newConnState)

            ' Passes only the login appId and the state, so which mails are cleared does not
            ' depend on the rows shown or selected.
            If oMailQ.ClearSent(g_newConnState.loginInfo.appId, state) Then
                EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R5524", "操作成功！"), g_newConnState.db))
                Me.RefreshGrid()
            Else
                ' This Sub has no error handler, so the raised error goes to the caller.
                Err.Raise(oMailQ.ErrNumber, , oMailQ.ErrDescription)
            End If
        End If

    End Sub

#End Region '邮件操作

    '=======================================================
    '如果sKey不在sDel内，则需要提示
    '=======================================================
    Private Shared Sub IfNotDel(ByVal sKey As String, ByVal sDel As String)
        Dim aID() As String
        Dim s As String
        Dim i As Integer

        ' An empty request list reports nothing.
        If sKey = "" Then
            '不做任何操作
        ElseIf sDel = "" Then
            ' If nothing was deleted, every requested id is reported.
            Call EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(CStr(50182)), sKey), False)
        Else
            s = ""
            aID = Split(sKey, ",")
            For i = 0 To UBound(aID)
                ' Both lists are wrapped in commas so that whole ids are compared: with sDel
                ' "13,8", the id "3" is not found, because ",3," does not occur in ",13,8,". For
                ' example, sKey "3,5,8" with sDel "3,8" reports "5".
                If InStr("," & sDel & ",", "," & aID(i) & ",") = 0 Then
                    s = IIf(s = "", aID(i), s & "," & aID(i))
                End If
            Next
            If s = "" Then
                '不做任何操作
            Else
                Call EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(CStr(50182)), s), False)
            End If
        End If
    End Sub

#Region "角色删除"

    '----------------------------------------------
    '   删除sKey对应的角色或“角色与用户”角色
    '----------------------------------------------
    Private Sub DeleteRole(ByVal key As String, ByVal name As String)
        Dim oRole As New ESRoleRepo

        Dim s As String = ""
        '   不能删除的角色列表

        On Error GoTo L2

        ' The connection is opened before the confirmation, so it is made even when the user
        ' cancels.
        Call oRole.Connect(g_newConnState)

        If EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R57741", "确定要删除 @ ?"), name), ErrorControl.QuestionStyle()).Equals(DialogResult.Yes) Then
            Dim aId() As String

            aId = Split(key, ",")
            ' A single id is converted with CInt and deleted directly. A list goes to Delete_n,
            ' which returns the deleted ids in s.
            If UBound(aId) = 0 Then
                If Not oRole.Delete(CInt(key)) Then
                    Err.Raise(oRole.ErrNumber, , oRole.ErrDescription)
                End If
                s = key
            Else
                If Not oRole.Delete_n(key, s) Then
                    Err.Raise(oRole.ErrNumber, , oRole.ErrDescription)
                End If
            End If

            '检查是否所有的key对应的角色均被删除，将未删除的提示
            Call IfNotDelRole(key, s, 50204)

            ' The grid is refreshed only if at least one role was deleted.
            If s = "" Then GoTo L1

            '列表刷新
            Call RefreshGrid()
        End If

L1:
        oRole = Nothing
        Exit Sub
L2:
        Call EchoError(Err.Number, Err.Description)
        ' Resume clears the error and exits through L1.
        Resume L1

    End Sub

    '检查是否slkid列表都删除了，将未删除的提示
    '之前预删除时，判断该角色是否被其他人锁定时，如锁定，多选时的角色被删除，所以用户未完全删除，需要提示
    '50204: 不能删除角色 @
    Private Sub IfNotDelRole(ByVal sKey As String, ByVal sDel As String, ByVal lNumber As Integer)

        If sKey = "" Then Exit Sub

        Dim sItem As String = ""
        Dim aId() As String
        Dim i As Integer
        Dim id As Integer
        ' Unlike IfNotDel, each undeleted id is mapped back to its display name by finding its row
        ' in the Id column.
        aId = Split(sKey, ",")

        For i = 0 To UBound(aId)
            If InStr("," & sDel & ",", "," & aId(i) & ",") = 0 Then
                id = grd.FindRow(m_oState.Id, aId(i))
                ' Ids with no matching grid row (FindRow below 0) are silently left out of the
                ' message.
                If id >= 0 Then
                    AppItemToList(grd.Text(id, m_oState.Name), sItem)
                End If
            End If
        Next

        If sItem = "" Then
            '不做任何操作
        Else
            Call EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(CStr(lNumber)), sItem), False)
        End If
    End Sub

#End Region '角色删除


#End Region '删除检测、删除

End Class
End Namespace
