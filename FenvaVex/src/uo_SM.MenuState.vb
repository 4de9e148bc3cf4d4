' Decides which tree popup items, grid popup items, toolbar buttons and operation menu items are
' visible, and starts the create or edit dialog that fits the selected tree node type.
' RowColChanged works out grid flags in m_oMenuState from the current row, m_oState.NodType and
' the logged-in user's rights, then passes them to GridMenuState. TreeMenuState applies the tree
' flags, and whichever of the two runs last sets the shared mOp items. Separators use a running
' bSep flag, so a separator appears only between visible groups. The create and edit helpers call
' CMControl dialogs; on success they save the grid's sort state, set m_iId and reselect the tree
' node through RefreshNode_ so the view reloads.
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic

Imports System.Windows.Forms
Imports ESBaseControl.ModFunction
Imports RTBaseClass, RTBaseClass.clsResourceClass
Imports ESBaseControl
Imports System.Runtime.InteropServices

Namespace FenvaVex

    Partial Public Class uo_SM
        Inherits Uo_BaseControl


#Region "表格相关"

        ''' <summary> 设置右键菜单的状态 </summary>
        Private Sub TreeMenuState()
            ' bSep turns True once any earlier group is visible. Each separator shows only when
            ' bSep is already True and its own group is visible, so the menu never starts with a
            ' separator. Example: bCompanyInfo False and bNew True keeps tPopSepNew hidden and
            ' sets bSep; if bImport is True, tPopSepImport then shows.
            Dim bSep As Boolean = False

            ' Company info is the first group, so it alone sets the starting value of bSep.
            bSep = m_oMenuState.bCompanyInfo
            tPopInfo.Visible = m_oMenuState.bCompanyInfo

            '增加
            tPopNew.Visible = m_oMenuState.bNew
            ' The class and sort items share the "new" group but do not affect its separator or
            ' bSep.
            tPopNewClass.Visible = m_oMenuState.bNewClass
            tPopClassSort.Visible = m_oMenuState.bClassSort
            tPopSort.Visible = m_oMenuState.bSort

            tPopSepNew.Visible = bSep And m_oMenuState.bNew
            If bSep = False Then bSep = m_oMenuState.bNew

            '导入
            tPopImport.Visible = m_oMenuState.bImport
            tPopBatchOptions.Visible = m_oMenuState.bBatchOptions
            tPopSepImport.Visible = bSep And m_oMenuState.bImport
            If bSep = False Then bSep = m_oMenuState.bImport

            '编辑，一个属性，一个自定义属性
            tPopProp.Visible = m_oMenuState.bProp
            tPopUserAddProp.Visible = m_oMenuState.bUserAddProp Or m_oMenuState.bUserAddProp
            ' The edit group counts as visible when either the property item or the user-added
            ' property item is requested.
            tPopSepProp.Visible = bSep And (m_oMenuState.bProp Or m_oMenuState.bUserAddProp)
            If bSep = False Then bSep = (m_oMenuState.bProp Or m_oMenuState.bUserAddProp)

            '删除
            tPopDel.Visible = m_oMenuState.bDel
            tPopSepDel.Visible = bSep And m_oMenuState.bDel
            If bSep = False Then bSep = m_oMenuState.bDel

            '管理,已由数据库管理代替
            tPopManage.Visible = False
            tPopSepManage.Visible = bSep And m_oMenuState.bManage
            If bSep = False Then bSep = m_oMenuState.bManage

            '设置，域,ldap
            tPopDomain.Visible = m_oMenuState.bDomain
            tPopLDAP.Visible = m_oMenuState.bLDAP
            ' Domain and LDAP form one group, so a single separator comes before them when either
            ' one is shown.
            tPopSepDomain.Visible = bSep And (m_oMenuState.bDomain Or m_oMenuState.bLDAP)
            If bSep = False Then bSep = m_oMenuState.bDomain Or m_oMenuState.bLDAP

            '设置，授权
            tPopNFSAuth.Visible = m_oMenuState.bNFSAuth
            ' Only the separator depends on bSep here; bSep is not updated after the authorization
            ' group.
            tPopSepAuth.Visible = bSep And m_oMenuState.bNFSAuth

            '导出到excel,txt
            tPopExportToExcel.Visible = m_oMenuState.bExportToExcel
            tPopExportToTxt.Visible = m_oMenuState.bExportToTxt

            '导出
            tPopExport.Visible = (tv.CurrentNode().Name = TvNodeKey.NodeKey(1, "_root") _
                OrElse m_oState.NodKey = TvNodeKey.NodeKey(3) OrElse m_oState.NodKey = TvNodeKey.NodeKey(5))

            '搜索
            tPopSearch.Visible = m_oMenuState.bSearchLog Or m_oMenuState.bSearchMail Or m_oMenuState.bSearchIm
            tPopSaveLog.Visible = m_oMenuState.bSearchLog
            tPopClearLog.Visible = m_oMenuState.bSearchLog
            tPopSaveIm.Visible = m_oMenuState.bSearchIm
            tPopClearIm.Visible = m_oMenuState.bSearchIm
            ' "Save as" appears only with log search on node type 33, or with IM search on node
            ' type 54.
            tPopLogSaveAs.Visible = (m_oMenuState.bSearchLog And m_oState.NodType = 33) _
              Or (m_oMenuState.bSearchIm And m_oState.NodType = 54)

            '删除邮件/邮件重发
            tPopDelEmail.Visible = m_oMenuState.bDelEmail Or m_oMenuState.bMailResend

            ' The selective email delete item uses the same bSep test as a separator, so it shows
            ' only if some earlier group is visible.
            tPopSelDelEmail.Visible = bSep And m_oMenuState.bDelEmail
            ' Resend is never offered in the tree popup; it is reached through mPopMailResend and
            ' mOpMailResend when bMailResend is set.
            tPopMailRresend.Visible = False
            If bSep = False Then bSep = m_oMenuState.bDelEmail

            ' 添加设置默认按钮
            tPopSetDft.Visible = m_oMenuState.bSetDft
            tPopSepSetDft.Visible = bSep And m_oMenuState.bSetDft

            tPopSavePicOrLinkInNFS.Visible = m_oMenuState.bSavePicOrLinkInNFS
            ' The NFS and DB save items share one flag, so they always appear together.
            tPopSavePicOrLinkInDB.Visible = m_oMenuState.bSavePicOrLinkInNFS

            tPopChgPwd.Visible = m_oMenuState.bChgPwd

            '新建
            mOpNew.Visible = m_oMenuState.bNew

            '属性
            mOpProp.Visible = m_oMenuState.bProp Or m_oMenuState.bGProp

            '删除
            mOpDel.Visible = m_oMenuState.bDel Or m_oMenuState.bGDel

            '管理,已由数据库管理代替
            mOpManage.Visible = tPopManage.Visible
            mOpSepManage.Visible = m_oMenuState.bManage

            '授权
            mOpRoleAuth.Visible = m_oMenuState.bGAuth '角色设置
            ' The operation menu's authorization separator shows if either role authorization or
            ' NFS authorization is available.
            mOpSepAuth.Visible = m_oMenuState.bGAuth Or m_oMenuState.bGNFSAuth

            mOpSavePicOrLinkInNFS.Visible = m_oMenuState.bSavePicOrLinkInNFS
            mOpSavePicOrLinkInDB.Visible = m_oMenuState.bSavePicOrLinkInNFS

        End Sub

        ''' <summary>
        ''' 按设定的参数改变记录的属性信息
        ''' </summary>
        ''' <param name="rowIndex">行号</param>
        ''' <param name="columnIndex">列号</param>
        ''' <remarks></remarks>
        Private Sub RowColChanged(ByVal rowIndex As Integer, ByVal columnIndex As Integer)
            ' These locals are worked out first and then copied into m_oMenuState, so later
            ' node-type rules can still override them.
            Dim bDel As Boolean
            Dim bAuth As Boolean
            Dim bUnlock As Boolean

            ' While m_bShowData is True the method returns at once and the menus keep their
            ' previous state.
            If m_bShowData = True Then Exit Sub

            Dim bDisabled As Boolean = False

            ' Menus are switched off for a user who is an authorization admin but neither an
            ' administrator nor a department admin with a non-empty charge department.
            If (Not goUser.IsAdministrator And Not (goUser.IsDeptAdmin And g_newConnState.loginInfo.chargeDeptId <> "") And goUser.IsAuthAdmin) = True Then
                bDisabled = True
            End If

            '排除admin和administrators,如果当前用户为admin，则仍能修改admin和administrators的权限
            If String.Compare(g_newConnState.loginInfo.userName, "admin", True) <> 0 AndAlso goUser.IsAdministrator AndAlso String.Compare(grd.Text(rowIndex, m_oState.Name), "admin", True) = 0 Then
                ' An administrator whose login name is not "admin" (case-insensitive) cannot act
                ' on the row named "admin", so only the admin account keeps these menus for that
                ' row.
                bDisabled = True
            End If

            ' Non-administrators lose the menus on any row whose column 5 contains
            ' "Administrators"; the substring test is case-sensitive.
            If Not goUser.IsAdministrator AndAlso grd.Text(rowIndex, 5).IndexOf("Administrators") > -1 Then
                bDisabled = True
            End If

            If bDisabled = True Then
                ' Resets the flags and applies them at once, skipping every per-row rule below.
                m_oMenuState.Init()
                GridMenuState()
                Exit Sub
            End If
            bDel = False
            bAuth = False
            bUnlock = False

            '属性
            m_oMenuState.bGProp = grd.RowCount > 0 And (m_oState.NodType <= 6 Or m_oState.NodType = 27 Or m_oState.NodType = 28)
            '删除
            bDel = m_oMenuState.bGProp Or ((m_oState.NodType = 12 Or m_oState.NodType = 13 Or m_oState.NodType = 11 Or m_oState.NodType = 10) And grd.RowCount > 0) Or (m_oState.NodType = 15 And (UoData.dataGrid.RowCount > 0))
            ' Narrows the delete right by node type. Note that every type 5 or above, including 10
            ' to 15, also needs an empty BuiltIn column.
            If bDel Then
                ' A role can be deleted only if it is not built in and the user is an
                ' administrator.
                If m_oState.NodType = 3 Then
                    '角色
                    bDel = grd.Text(rowIndex, m_oState.BuiltIn) = "" And goUser.IsAdministrator
                End If
                If m_oState.NodType = 4 Then
                    '角色组
                    bDel = bDel And goUser.IsAdministrator
                End If
                ' Example: on node type 12 with rows, bDel is True from the line above, but it
                ' ends up False when the row's BuiltIn text is non-empty.
                If m_oState.NodType >= 5 Then
                    bDel = grd.Text(rowIndex, m_oState.BuiltIn) = ""
                End If
            End If
            ' Properties of roles and role groups are for administrators only.
            If m_oMenuState.bGProp And (m_oState.NodType = 4 Or m_oState.NodType = 3) Then
                m_oMenuState.bGProp = m_oMenuState.bGProp And goUser.IsAdministrator
            End If

            ' Stored before the node-type overrides below (37, 23, 24), which can still replace
            ' it.
            m_oMenuState.bGDel = bDel

            '重发
            m_oMenuState.bSendAgain = (m_oState.NodType = 12) _
                And (grd.RowCount > 0)
            ' Node type 37 enables delete and rollback even when the grid is empty.
            If m_oState.NodType = 37 Then
                m_oMenuState.bGDel = True
                m_oMenuState.bRoolback = True
            End If
            m_oMenuState.bGManage = (grd.RowCount > 0 And m_oState.NodType = 1 And goUser.IsAdministrator)
            If grd.RowCount > 0 Then
                If m_oState.NodType = 3 Then '角色
                    ' The Everyone and Creator roles can never be given authorization; other roles
                    ' need an administrator.
                    bAuth = (grd.Text(rowIndex, m_oState.Name) <> "Everyone" And grd.Text(rowIndex, m_oState.Name) <> "Creator") And goUser.IsAdministrator
                End If
                ' NFS 授权
                If m_oState.NodType = 25 And grd.RowCount > 0 Then
                    m_oMenuState.bGNFSAuth = True
                End If
            End If
            m_oMenuState.bGAuth = bAuth


            '解锁（只有用户和员工管理）
            '如果锁定状态且非锁到 "无限期"
            If (m_oState.NodType = 5 Or m_oState.NodType = 6) And grd.RowCount > 0 Then
                '是否已被锁定
                bUnlock = (grd.Text(rowIndex, 7) <> "") _
                    And (grd.Text(rowIndex, 7) <> ResourceControl.LoadResString("R51762"))
            End If
            ' Unlocking needs a non-empty lock text in column 7 that is not the resource text
            ' R51762.
            m_oMenuState.bGUnlock = bUnlock

            ' Clearing and handover use the same rule: user or employee nodes that have rows.
            m_oMenuState.bGClear = (grd.RowCount > 0 And (m_oState.NodType = 5 _
                Or m_oState.NodType = 6))
            '同样的菜单状态
            m_oMenuState.bGHandover = m_oMenuState.bGClear

            m_oMenuState.bGSetting = (m_oState.NodType = 7)
            m_oMenuState.bGStop = (m_oState.NodType = 8 _
                And grd.RowCount > 0)

            ' "Delete all" and "delete filtered" apply only to node types 10 to 13 with rows.
            m_oMenuState.bGDelAll = (grd.RowCount > 0 _
            And (m_oState.NodType = 10 _
            Or m_oState.NodType = 11 _
            Or m_oState.NodType = 12 _
            Or m_oState.NodType = 13))

            '邮件重发
            m_oMenuState.bMailResend = (m_oState.NodType = 17 _
                And UoData.dataGrid.RowCount > 0)

            '如果是系统用户，可以单个修改密码
            If m_oState.NodType = 5 Then
                ' Only node type 5 changes bRePwd. It needs a row named exactly "Admin"
                ' (case-sensitive) and g_oHome.MultiPwd.
                m_oMenuState.bRePwd = (grd.Text(rowIndex, m_oState.Name) = "Admin") And g_oHome.MultiPwd
            End If

            '指纹采集
            If (m_oState.NodType = 5 Or m_oState.NodType = 6) And g_oHome.UseFingerPrint And grd.RowCount > 0 AndAlso CBool(grd.Text(rowIndex, m_oState.FpEnabled)) Then
                ' AndAlso means the FpEnabled column is read only after the row-count test has
                ' passed.
                m_oMenuState.bGFpGather = True
            Else
                m_oMenuState.bGFpGather = False
            End If

            '审批
            If m_oState.NodType = 35 Then
                m_oMenuState.bGApprove = True
            End If

            '新建
            If m_oState.NodType = 22 Then
                m_oMenuState.bNew = True
            End If

            '改部门
            If (m_oState.NodType = 5 Or m_oState.NodType = 6) And (grd.RowCount > 0) Then
                m_oMenuState.bChgDept = True
            End If

            ' Node type 23 with rows enables properties, delete and NFS authorization together.
            If m_oState.NodType = 23 And grd.RowCount > 0 Then
                m_oMenuState.bGProp = True
                m_oMenuState.bGDel = True
                m_oMenuState.bGNFSAuth = True
            End If

            If m_oState.NodType = 24 And grd.RowCount > 0 Then
                ' The tree popup items are updated directly here, because TreeMenuState is not run
                ' again on a row change.
                m_oMenuState.bSavePicOrLinkInNFS = True
                tPopSavePicOrLinkInNFS.Visible = m_oMenuState.bSavePicOrLinkInNFS
                tPopSavePicOrLinkInDB.Visible = m_oMenuState.bSavePicOrLinkInNFS

                ' ValidNFSGrdMenu then overrides properties, delete and set-default for the
                ' selected folder row.
                ValidNFSGrdMenu(rowIndex)
            End If

            ' Applies all the flags worked out above to the grid, toolbar and operation menus.
            GridMenuState()
        End Sub

        ''' <summary>
        ''' Starts with properties on and delete and set-default off. It then scans every NFS folder
        ''' from the repository for the one whose FolderId matches the row's Id column. If no folder
        ''' matches, those defaults remain.
        ''' </summary>
        Private Sub ValidNFSGrdMenu(ByVal rowIndex As Integer)
            Dim i As Integer
            Dim oRpo As NFSFolderRepo
            Dim oObj As cNFSFolder
            Dim oNfsFolders As cNFSFolders

            m_oMenuState.bGProp = True
            m_oMenuState.bGSetDft = False
            m_oMenuState.bGDel = False

            oRpo = New NFSFolderRepo
            ' Connects with the shared connection state and two empty strings before any
            ' repository query.
            oRpo.Connect(g_newConnState, "", "")
            oNfsFolders = oRpo.GetAll(Nothing)

            For i = 0 To oNfsFolders.Count - 1
                oObj = oNfsFolders.Item(i)
                ' Stops at the first match: delete depends on CanDelete for that folder, and
                ' set-default is offered only if the folder is not already the default attachment
                ' space.
                If oObj.FolderId = grd.Text(rowIndex, m_oState.Id) Then
                    If oRpo.CanDelete(oObj.FolderId) Then
                        m_oMenuState.bGDel = True
                    End If
                    If oObj.DftAttSpace = False Then
                        m_oMenuState.bGSetDft = True
                    End If
                    oNfsFolders = Nothing
                    oObj = Nothing
                    Exit Sub
                End If
            Next

            oObj = Nothing
            oNfsFolders = Nothing
        End Sub

        ''' <summary>
        ''' 设置上下文菜单的状态
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub GridMenuState()
            ' Uses the same running-separator scheme as TreeMenuState; the new item sets its
            ' starting value.
            Dim bSep As Boolean = False

            '新建
            mPopNew.Visible = m_oMenuState.bNew

            '属性，包括查看和编辑
            mPopProp.Visible = m_oMenuState.bGProp

            '删除，选择列表中的记录，可以选择是否需删除
            mPopDel.Visible = m_oMenuState.bGDel

            '解锁，清除密码
            mPopUlock.Visible = m_oMenuState.bGUnlock

            '管理
            mPopManage.Visible = False

            '授权
            mPopRoleAuth.Visible = m_oMenuState.bGAuth
            ' The RG authorization item is always hidden in the grid popup.
            mPopRGAuth.Visible = False
            mPopNFSAuth.Visible = m_oMenuState.bGNFSAuth

            mPopClear.Visible = m_oMenuState.bGClear

            '交接
            mPopWork.Visible = m_oMenuState.bGHandover
            mPopDesign.Visible = m_oMenuState.bGHandover

            '设置
            mPopSetting.Visible = m_oMenuState.bGSetting

            '停止
            mPopStop.Visible = m_oMenuState.bGStop

            mPopDelFilter.Visible = m_oMenuState.bGDelAll
            mPopDelAll.Visible = m_oMenuState.bGDelAll

            '导出
            mPopExc.Visible = m_oMenuState.bGExc

            '密码
            mPopRePwd.Visible = m_oMenuState.bRePwd

            '指纹采集
            mPopFpGather.Visible = m_oMenuState.bGFpGather
            mPopSepGather.Visible = m_oMenuState.bGFpGather

            '审批
            mPopApprove.Visible = m_oMenuState.bGApprove

            ' 设置默认按钮
            mPopSetDft.Visible = m_oMenuState.bGSetDft

            ' 改部门
            mPopChgDept.Visible = m_oMenuState.bChgDept

            '邮件重发/删除邮件
            mPopMailResend.Visible = m_oMenuState.bMailResend
            ' "Clear all" appears for either mail resend or email delete.
            mPopClearAll.Visible = m_oMenuState.bMailResend Or m_oMenuState.bDelEmail
            mPopSearchMail.Visible = m_oMenuState.bDelEmail

            mPopAuth.Visible = m_oMenuState.bUserAuth

            '大粒度
            bSep = m_oMenuState.bNew

            '删除
            mPopSepDel.Visible = bSep And m_oMenuState.bGDel
            If bSep = False Then bSep = m_oMenuState.bGDel

            '属性
            mPopSepProp.Visible = bSep And m_oMenuState.bGProp
            If bSep = False Then bSep = m_oMenuState.bGProp

            '解锁
            mPopSepUlock.Visible = bSep And (m_oMenuState.bGUnlock Or m_oMenuState.bUserAuth)
            ' The unlock separator also covers the user authorization item, since both sit in the
            ' same group.
            If bSep = False Then bSep = m_oMenuState.bGUnlock Or m_oMenuState.bUserAuth

            '管理
            mPopSepManage.Visible = bSep And m_oMenuState.bGManage
            If bSep = False Then bSep = m_oMenuState.bGManage

            '授权
            mPopSepAuth.Visible = bSep And m_oMenuState.bGAuth
            If bSep = False Then bSep = m_oMenuState.bGAuth

            mPopSepClear.Visible = bSep And m_oMenuState.bGClear
            If bSep = False Then bSep = m_oMenuState.bGClear

            '交接
            mPopSepWork.Visible = bSep And m_oMenuState.bGHandover
            If bSep = False Then bSep = m_oMenuState.bGHandover

            '设置
            mPopSepSetting.Visible = bSep And m_oMenuState.bGSetting
            If bSep = False Then bSep = m_oMenuState.bGSetting

            '停止
            mPopSepStop.Visible = bSep And m_oMenuState.bGStop
            If bSep = False Then bSep = m_oMenuState.bGStop

            mPopSepDelAll.Visible = bSep And m_oMenuState.bGDelAll
            If bSep = False Then bSep = m_oMenuState.bGDelAll

            ' 导出
            mPopSepExc.Visible = bSep And m_oMenuState.bGExc
            If bSep = False Then bSep = m_oMenuState.bGExc

            '密码
            mPopSepRePwd.Visible = bSep And m_oMenuState.bRePwd
            If bSep = False Then bSep = m_oMenuState.bChgDept

            '改部门
            mPopSepChgDept.Visible = m_oMenuState.bChgDept

            ' 无效数据回滚
            mPopRollback.Visible = m_oMenuState.bRoolback

            '结点菜单设置
            '新建
            tbNew.Visible = m_oMenuState.bNew

            '属性
            tbProp.Visible = m_oMenuState.bGProp

            '删除
            tbDelete.Visible = m_oMenuState.bGDel

            '审批
            tbApprove.Visible = m_oMenuState.bGApprove

            '重发
            tbSendAgain.Visible = m_oMenuState.bSendAgain

            ' Toolbar separators do not use bSep; each follows the button it sits next to.
            ' Example: tbSepNew shows whenever new or properties is visible.
            tbSepNew.Visible = m_oMenuState.bNew Or m_oMenuState.bGProp
            tbSepProp.Visible = m_oMenuState.bGApprove
            tbSepApprove.Visible = m_oMenuState.bGDel
            tbSepDelete.Visible = m_oMenuState.bSendAgain

            tbRollback.Visible = m_oMenuState.bRoolback

            ' These mOp items only follow the grid flags. TreeMenuState instead sets mOpProp and
            ' mOpDel from tree or grid flags, so the method that runs last decides them.
            mOpProp.Visible = m_oMenuState.bGProp
            mOpDel.Visible = m_oMenuState.bGDel
            mOpExc.Visible = m_oMenuState.bGExc
            mOpSepExc.Visible = m_oMenuState.bGExc
            mOpRoleAuth.Visible = m_oMenuState.bGAuth
            mOpULock.Visible = m_oMenuState.bGUnlock
            mOpNFSAuth.Visible = m_oMenuState.bGNFSAuth
            mOpSepULock.Visible = m_oMenuState.bGUnlock

            mOpClearPwd.Visible = m_oMenuState.bGClear
            mOpSepClearPwd.Visible = m_oMenuState.bGClear

            mOpWork.Visible = m_oMenuState.bGHandover
            mOpDesign.Visible = m_oMenuState.bGHandover
            mOpSepWork.Visible = m_oMenuState.bGHandover

            mOpSetting.Visible = m_oMenuState.bGSetting
            mOpSepSetting.Visible = m_oMenuState.bGSetting
            mOpStop.Visible = m_oMenuState.bGStop
            mOpSepStop.Visible = m_oMenuState.bGStop
            mOpDelFilter.Visible = m_oMenuState.bGDelAll
            mOpDelAll.Visible = m_oMenuState.bGDelAll
            mOpSepDel.Visible = m_oMenuState.bGDelAll
            mOpRePwd.Visible = m_oMenuState.bRePwd
            mOpSepRePwd.Visible = m_oMenuState.bRePwd

            mOpApprove.Visible = m_oMenuState.bGApprove

            mOpSetDft.Visible = m_oMenuState.bGSetDft

            ' The NFS and DB save items again share one flag.
            mOpSavePicOrLinkInNFS.Visible = m_oMenuState.bSavePicOrLinkInNFS
            mOpSavePicOrLinkInDB.Visible = m_oMenuState.bSavePicOrLinkInNFS

            mOpMailResend.Visible = m_oMenuState.bMailResend
            mOpClearAll.Visible = m_oMenuState.bDelEmail Or m_oMenuState.bMailResend
            mOpSearch.Visible = m_oMenuState.bSearchMail
        End Sub


        ''' <summary>
        ''' Toolbar, operation menu, grid popup and tree popup commands all call the same NewItem,
        ''' DeleteItem and PropItem, so the result depends only on the current node type.
        ''' </summary>
        Private Sub tbNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNew.Click
            NewItem()
        End Sub

        Private Sub tbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDelete.Click
            DeleteItem()
        End Sub

        Private Sub tbProp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbProp.Click
            PropItem()
        End Sub

        Private Sub mOpNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mOpNew.Click
            NewItem()
        End Sub

        Private Sub mPopNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopNew.Click
            NewItem()
        End Sub

        Private Sub mPopProp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopProp.Click
            PropItem()
        End Sub

        Private Sub mPopDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopDel.Click
            DeleteItem()
        End Sub

        ''' 上下文菜单事件
        Private Sub tPopNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopNew.Click
            NewItem()
        End Sub


        Private Sub tPopImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopImport.Click
            ' Import is offered only from the tree popup.
            ImportItems()
        End Sub


        ''' <summary>
        ''' 新建
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub NewItem()
            ' Chooses the dialog by node type. Types 1 and 2 add a department, and type 6 adds a
            ' user in the ItemKey department while type 5 adds one with no department. Types 23
            ' and 24 create folders of use 0 and 1, type 22 decides by the current row, and type
            ' 28 adds an auto-fill rule. Any other type does nothing.
            If m_oState.NodType = 1 Or m_oState.NodType = 2 Then
                NewDept()
            ElseIf m_oState.NodType = 3 Then
                NewRole()
            ElseIf m_oState.NodType = 4 Then
                NewRoleGroup()
            ElseIf m_oState.NodType = 5 Then
                NewUser("")
            ElseIf m_oState.NodType = 6 Then
                NewUser(m_oState.ItemKey)
            ElseIf m_oState.NodType = 27 Then
                NewDelTask()
            ElseIf m_oState.NodType = 23 Then
                '新增根目录和发布目录一样的处理
                NewNFSRegFolder(0)
            ElseIf m_oState.NodType = 24 Then
                NewNFSRegFolder(1)
            ElseIf m_oState.NodType = 22 Then
                ''区分注册目录类型
                If grd.Text(grd.CurrentRowIndex, m_oState.Name) = ResourceControl.LoadResString(50228) Then
                    ' A row whose name matches neither resource string creates no folder.
                    NewNFSRegFolder(0)
                ElseIf grd.Text(grd.CurrentRowIndex, m_oState.Name) = ResourceControl.LoadResString(50229) Then
                    NewNFSRegFolder(1)
                End If
            ElseIf m_oState.NodType = 28 Then
                Me.EditAutoTask(True)
            End If
        End Sub

        ''' <summary>创建注册目录</summary>
        ''' <remarks></remarks>
        Private Sub NewNFSRegFolder(ByVal iType As Integer)
            ' The folder's UseFor value is set before the dialog opens; a_OK is True only when the
            ' user confirmed.
            Dim oDlg As New frmAdm_NFSRegFolder
            Dim oFolder As New cNFSFolder

            oFolder.UseFor = iType
            oDlg.UpdateFolder(oFolder)
            If oDlg.a_OK Then
                ' Node 22 is removed and InitNFS rebuilds the NFS branch before the matching
                ' folder node is reselected so it reloads.
                tv.Remove(TvNodeKey.NodeKey(22))
                InitNFS()
                If iType = 1 Then
                    RefreshNode_(TvNodeKey.NodeKey(24))

                ElseIf iType = 0 Then
                    RefreshNode_(TvNodeKey.NodeKey(23))
                End If

            End If
        End Sub


        ''' <summary>
        ''' 添加部门
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub NewDept()
            Dim sName As String = ""
            Dim bIsOuter As Boolean = False
            Try
                '如果没有找到相应的部门, 那么应该报一个错.
                If GetDeptProp_(m_oState.ItemKey, sName, bIsOuter) = False Then
                    ' The raised error is caught below and shown by EchoError, with the parent's
                    ' text as the title.
                    Err.Raise(50001, "", ErrorControl.GetErrMsg(ResourceControl.LoadResString(50001), ""))
                End If
                ' The new department goes under the current department ItemKey and takes its outer
                ' flag.
                EditDept("", m_oState.ItemKey, bIsOuter)
            Catch ex As Exception
                ErrorControl.EchoError(-1, ex.Message, Me.Parent.Text, True, 0)
            End Try
        End Sub


        ''' <summary>编辑与新建部门</summary>
        ''' <remarks></remarks>
        Private Sub EditDept(Optional ByVal no As String = "", Optional ByVal key As String = "", Optional ByVal isOuter As Boolean = False, Optional ByVal deptId As Integer = 0)
            Dim sName As String = ""
            Dim bIsOuter As Boolean = False
            ' When editing, sKey stays as the key passed in. When creating (no is empty), it takes
            ' key after CMControl.EditDept has run.
            Dim sKey As String = key
            ' InitDept below removes the department nodes, which selects another node and changes m_oState.
            Dim nodType As SMTvType = m_oState.NodType

            ' 添加部门时no的值为""，需要取回新部门的key才能找到结点键
            If CMControl.EditDept(no, key, isOuter, sName, bIsOuter, deptId) = True Then
                ' Department nodes are rebuilt before the key is used to find and reselect a node.
                InitDept()

                ' 新建时使用返回的key，方便定位部门结点
                If no = "" Then
                    sKey = key
                End If

                ' The sort column and order are recorded in m_bOrder, m_sSortName and m_oSort
                ' before the reload. EditRole and EditUser do the same.
                If grd.SortedColumn IsNot Nothing Then
                    Me.m_bOrder = True
                    Me.m_sSortName = grd.SortedColumn.Name
                    Me.m_oSort = grd.SortOrder
                End If

                m_iId = deptId
                ' The node key is built from the saved nodType, because InitDept has already
                ' changed m_oState.
                RefreshNode_(TvNodeKey.NodeKey(nodType, sKey))
            End If
        End Sub

        ''' <summary>
        ''' Setting SelectedNode to Nothing first forces a real reselect, even for the same node, so
        ''' the selection logic reloads it. An empty key uses the current node, and an unknown key
        ''' does nothing.
        ''' </summary>
        Private Sub RefreshNode_(Optional ByVal key As String = "")
            Dim oCur As TreeNode

            If key = "" Then
                oCur = tv.CurrentNode()
            Else
                oCur = tv.GetNode(key)
            End If
            If Not oCur Is Nothing Then
                tv.SelectedNode = Nothing
                tv.SelectedNode = oCur
                oCur.Expand()
            End If
        End Sub

        Private Function GetDeptProp_(ByVal no As String, ByRef name As String, ByRef isOuter As Boolean, Optional ByRef superNo As String = "", Optional ByRef deptId As Integer = 0) As Boolean
            ' Looks up the department by its number. When none is found it returns False and
            ' leaves every ByRef output unchanged.
            Dim oDept As ESDept = m_oDepts.Item(no)

            If oDept Is Nothing Then Return False

            name = oDept.Name
            isOuter = oDept.IsOuter
            superNo = oDept.SuperNo
            deptId = oDept.Id
            Return True
        End Function


        ''' <summary>
        ''' 添加角色
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub NewRole()
            EditRole()
        End Sub


        ''' <summary>新建、编辑角色</summary>
        ''' <remarks></remarks>
        Private Sub EditRole(Optional ByVal name As String = "", Optional ByVal id As Integer = 0)
            ' The role group comes from ItemKey read as an integer, or 0 when ItemKey is empty.
            Dim groupId As Integer = If(m_oState.ItemKey <> "", CInt(m_oState.ItemKey), 0)
            Dim refresh As Boolean = False

            If CMControl.EditRole(name, id, groupId, refresh) = True Then
                If grd.SortedColumn IsNot Nothing Then
                    Me.m_bOrder = True
                    Me.m_sSortName = grd.SortedColumn.Name
                    Me.m_oSort = grd.SortOrder
                End If
                m_iId = id
                RefreshNode_()
            End If

            ' Checked even when the dialog returned False, so the role nodes are removed and
            ' rebuilt whenever refresh comes back True.
            If refresh = True Then
                RemoveRoleClass()
                AddRoleClass()
            End If
        End Sub

        ''' <summary>
        ''' 添加角色组
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub NewRoleGroup()
            EditRoleGroup()
        End Sub


        ''' <summary>新建、编辑角色组</summary>
        ''' <remarks></remarks>
        Private Sub EditRoleGroup(Optional ByVal name As String = "")
            ' Only a confirmed dialog triggers a reload of the current node.
            If CMControl.EditRoleGroup(name) = True Then
                RefreshNode_()
            End If
        End Sub

        ''' <summary>
        ''' 添加员工
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub NewUser(Optional ByVal deptNo As String = "")
            EditUser(, deptNo)
        End Sub


        ''' <summary>编辑与新建用户</summary>
        ''' <remarks></remarks>
        Private Sub EditUser(Optional ByVal id As Integer = 0, Optional ByVal deptNo As String = "")
            Dim bIsOuter As Boolean = False
            Dim sName As String = ""

            ' The department is checked only for a non-empty deptNo. The raised error is not
            ' caught here and goes back to the caller.
            If deptNo <> "" Then
                '如果没有找到相应的部门, 那么应该报一个错.
                If GetDeptProp_(deptNo, sName, bIsOuter) = False Then
                    Err.Raise(50001, "", ErrorControl.GetErrMsg(ResourceControl.LoadResString(50001), ""))
                End If
            End If

            ' The outer flag found for the department is passed on, so the user dialog matches the
            ' department type.
            If CMControl.EditUser(id, deptNo, bIsOuter) = True Then
                If grd.SortedColumn IsNot Nothing Then
                    Me.m_bOrder = True
                    Me.m_sSortName = grd.SortedColumn.Name
                    Me.m_oSort = grd.SortOrder
                End If

                m_iId = id
                RefreshNode_()
            End If
        End Sub

        Private Sub NewDelTask()
            ' An empty name tells EditDelTaskData to create a new task.
            If CMControl.EditDelTaskData("") = True Then
                RefreshNode_()
            End If
        End Sub

        Private Sub EditDelTaskData()
            Dim name As String

            '临时员工信息
            If grd.CurrentRow Is Nothing Then Exit Sub

            ' The task name is read from column 1 of the current row.
            name = grd.Text(grd.CurrentRowIndex, 1)

            If CMControl.EditDelTaskData(name) = True Then
                RefreshNode_()
            End If
        End Sub

        ''AutoFill Setting
        Private Sub EditAutoTask(Optional ByVal isNew As Boolean = False)
            ' An iId of 0 means a new rule. For an edit, there must be rows and a current row, and
            ' column 1 is parsed as the rule id.
            Dim iId As Integer = 0

            If Not isNew Then
                If grd.RowCount = 0 Then
                    Exit Sub
                End If

                If grd.CurrentRow Is Nothing Then
                    Exit Sub
                End If

                iId = Integer.Parse(grd.Text(grd.CurrentRowIndex, 1))
            End If

            Dim oDlg As New frmRun_AutoFill
            ' The dialog is opened with the id and True, and its result decides whether anything
            ' is refreshed.
            Dim implRes As DialogResult = oDlg.ShowAndReturn(iId, True)

            If implRes = DialogResult.OK Then
                RefreshNode_()
                ' After a confirmed edit the node is reloaded, and an update-auto-rule message
                ' with empty arguments is sent through the IM channel.
                ModMain_CBase.m_fIM.SendESMsg(CESEnum_IMesop.IMESOP_UPDATEAUTORULE, "", "", "", "", "", "")
            End If

        End Sub

#End Region

    End Class

End Namespace
