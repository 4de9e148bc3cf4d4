' Handles the control's context-menu and toolbar actions: resending checked mails, creating,
' editing, deleting and reordering role classes in the tree, reordering departments and users,
' exporting SMS or mail records to text or Excel, exporting departments and roles to Excel, and
' saving or clearing instant messages and log results. Handlers from the tPop, mPop and mOp menus
' call the same private routine, so each action behaves alike from every menu. m_oState (NodType
' and ItemKey) decides what each action works on, and every repository is connected through
' g_newConnState. SaveIm and ClearIm share m_bImSaved, so ClearIm clears only after a successful
' save. Most routines catch their own errors and report them through EchoError.
Imports System.IO
Imports CLDBCommon
Imports ClESNfs
Imports FenvaVex.CMControl

Namespace FenvaVex
Partial Public Class uo_SM
    Inherits Uo_BaseControl
#Region "变量"
    ''' <summary>
    ''' Set to False when SaveIm starts and to True only after the messages are written, so ClearIm
    ''' can read it right after calling SaveIm to learn whether saving succeeded.
    ''' </summary>
    Private m_bImSaved As Boolean = False
#End Region

#Region "池中附件，另存附件"

    ''' <summary>
    ''' Both pool-attachment save entries pass True to the shared routine; the DB-labelled entries
    ''' further down pass False to the same routine.
    ''' </summary>
    Private Sub tPopSavePicOrLinkInNFS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopSavePicOrLinkInNFS.Click
        CMControl.SavePicOrLinkInNFS(True)
    End Sub

    Private Sub mOpSavePicOrLinkInNFS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mOpSavePicOrLinkInNFS.Click
        CMControl.SavePicOrLinkInNFS(True)
    End Sub
#End Region

#Region "发送邮件 "
    ''' <summary>
    ''' Gathers the checked grid rows as a comma-separated index list, finds the column headed
    ''' "emid" and reads that cell from each checked row into a second list, then hands that list to
    ''' ESMailQ.Resend and refreshes the node only when it succeeds.
    ''' </summary>
    Private Sub Resend()
        Try
            Dim oMail As New ESMailQ
            oMail.Connect(ModUIPubDef.g_newConnState)
            Dim lstSelectedMail As String = ""
            Dim lstSelectedRowIndex As String = ""

            ' Rows are scanned from 0, and each checked index is appended with an explicit ","
            ' separator, so rows 0 and 2 checked give "0,2".
            For i As Int32 = 0 To UoData.dataGrid.RowCount - 1
                If UoData.dataGrid.Checked(i) Then
                    AppItemToList(i, lstSelectedRowIndex, ",")
                End If
            Next

            ' No checked row means a resource message is shown and nothing is sent.
            If String.IsNullOrEmpty(lstSelectedRowIndex) Then

                ErrorControl.EchoMsg(ResourceControl.LoadResString("R50247"))
                Exit Sub
            End If
            ' The header scan runs from 1 to ColumnCount, so column numbers here start at 1 while
            ' rows start at 0; if no header matches "emid" (compared in lower case), column 1 is
            ' used.
            Dim iCol As Int32 = 1

            For i As Int32 = 1 To UoData.dataGrid.ColumnCount
                If LCase(UoData.dataGrid.HeaderText(i)) = "emid" Then
                    iCol = i
                    Exit For
                End If
            Next

            ' Splitting "0,2" gives {"0","2"}, and each string is passed back to the grid as the
            ' row of the cell to read; the mail list uses AppItemToList's default separator.
            Dim arrSelectedRowIndex As String() = Split(lstSelectedRowIndex, ",")
            For col As Int32 = 0 To UBound(arrSelectedRowIndex)
                AppItemToList(UoData.dataGrid.Text(arrSelectedRowIndex(col), iCol), lstSelectedMail)
            Next


            ' If no id was collected, the routine stops silently without calling Resend.
            If String.IsNullOrEmpty(lstSelectedMail) Then

                Exit Sub

            End If
            ' A failed resend is turned into an Err.Raise with the queue's error details so the
            ' Catch block reports it through Err.Number, Err.Description and Err.Source.
            If Not oMail.Resend(lstSelectedMail) Then
                Err.Raise(oMail.ErrNumber, oMail.ErrSource, oMail.ErrDescription)
            End If

            Me.RefreshNode_()

            oMail = Nothing
        Catch ex As Exception
            EchoError(Err.Number, Err.Description, Err.Source, True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' The popup, main-menu and toolbar resend entries all route here, just as the clear-all and
    ''' search entries share DeleteItem and SearchMail.
    ''' </summary>
    Private Sub mPopMailResend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopMailResend.Click
        Me.Resend()
    End Sub

    Private Sub mOpMailResend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mOpMailResend.Click
        Me.Resend()
    End Sub

    Private Sub mOpClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mOpClearAll.Click
        Me.DeleteItem()
    End Sub

    Private Sub mOpSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mOpSearch.Click
        Me.SearchMail()
    End Sub
    Private Sub tPopMailRresend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopMailRresend.Click
        Me.Resend()
    End Sub
    Private Sub mPopClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopClearAll.Click
        Me.DeleteItem()
    End Sub

    Private Sub mPopSearchMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopSearchMail.Click
        Me.SearchMail()
    End Sub
#End Region

#Region "批量修改用户配置"

    Private Sub tPopBatchOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopBatchOptions.Click
        Dim f As New frmSys_BatchOptions
        Dim ret As DialogResult = f.ShowAndReturn()
        If ret <> DialogResult.OK Then Exit Sub
    End Sub

#End Region


#Region "角色分类"

    Private Sub tPopNewClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopNewClass.Click
        NewClass()
    End Sub

    ''' <summary>
    ''' The selected item's key becomes the parent class id, with an empty key meaning the top level
    ''' (0); passing classId 0 tells EditRoleClass that a new class is being created.
    ''' </summary>
    Private Sub NewClass()
        Dim superClassId As Integer = IIf(m_oState.ItemKey = "", 0, m_oState.ItemKey)
        Me.EditRoleClass(superClassId, 0)
    End Sub

    ''' <summary>
    ''' Works on local copies of the ids so that, after CMControl.EditRoleClass returns and the new
    ''' ids and name are read back, the original classId still tells an added class (0) from an
    ''' edited one.
    ''' </summary>
    Private Sub EditRoleClass(Optional ByVal superId As Integer = 0, Optional ByVal classId As Integer = 0)
        Dim newSuperId As Integer = superId
        Dim newClassId As Integer = classId
        Dim className As String = ""

        Dim nodKey As String = ""

        If CMControl.EditRoleClass(newSuperId, newClassId, className) Then
            If classId = 0 Then
                Me.RoleClass_AddToTree(newClassId, className, newSuperId)

                ' A new class is refreshed from its parent node. Parent 0 maps to the roles' node
                ' key.
                If newSuperId = 0 Then
                    nodKey = TvNodeKey.NodeKey(SMTvType.Role)
                Else
                    nodKey = TvNodeKey.NodeKey(SMTvType.Role, newSuperId)
                End If
                RefreshNode_(nodKey)
            Else
                ' An edited class may have been renamed or moved, so its node is updated first and
                ' then its own node is refreshed.
                Me.RoleClass_UpdTree(newClassId, className, newSuperId)
                nodKey = TvNodeKey.NodeKey(SMTvType.Role, newClassId)
                RefreshNode_(nodKey)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renames the class node and moves it only when its parent key differs from the expected one;
    ''' parent id 0 maps to the roles' node key. The node for id must exist in the tree and have a
    ''' parent node.
    ''' </summary>
    Private Sub RoleClass_UpdTree(ByVal id As String, ByVal newName As String, ByVal newSuperId As Integer)
        Dim nodKey As String = TvNodeKey.NodeKey(SMTvType.Role, id)
        Dim superNodeKey As String
        Dim curNode As TreeNode

        If newSuperId = 0 Then
            superNodeKey = TvNodeKey.NodeKey(SMTvType.Role)
        Else
            superNodeKey = TvNodeKey.NodeKey(SMTvType.Role, newSuperId)
        End If

        curNode = tv.GetNode(nodKey)

        curNode.Text = newName

        ' Node names hold the tree keys, so comparing the current parent's name with superNodeKey
        ' detects a changed parent; a rename alone leaves the node where it is.
        If curNode.Parent.Name <> superNodeKey Then
            ' The same node object is removed and then re-added under the new parent, so its text
            ' set above travels with it.
            tv.Remove(nodKey)
            Me.tv.AddNode(curNode, superNodeKey, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected class from the database, then removes its tree node and refreshes the
    ''' parent node.
    ''' </summary>
    Private Sub DeleteRoleClass()
        Try
            Dim repo As New ESRoleClassRepo
            repo.Connect(g_newConnState, "", "")


            ' A failed delete becomes an exception, so the Catch block reports it and the tree is
            ' left unchanged.
            If Not repo.DeleteItem(CInt(m_oState.ItemKey)) Then
                Throw New Exception(repo.ErrDescription)
            End If
            ' The parent key is read before the current node is removed, since the refresh
            ' afterwards needs it.
            Dim parentNodeKey As String = tv.CurrentNode.Parent.Name

            tv.Remove(tv.CurrentNode.Name)

            Me.RefreshNode_(parentNodeKey)
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub RemoveRoleClass()
        ' Clears every node under the roles' node and puts the role-group node back first, ready
        ' for AddRoleClass.
        tv.RemoveChild(TvNodeKey.NodeKey(SMTvType.Role))
        If ModUIPubDef.g_oHome.AllowRoleGrp Then
            ' The role-group node is added only when the home settings allow role groups.
            tv.AddNode(TvNodeKey.NodeKey(SMTvType.RoleGroup), ResourceControl.LoadResString(50004), TvNodeKey.NodeKey(SMTvType.Role), SMKey.NodeIcon(SMTvType.RoleGroup), "", False, False, False)
        End If
    End Sub
#End Region


    Private Sub tPopClassSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopClassSort.Click
        Me.OrderRoleClass()
    End Sub
    ''' <summary>
    ''' Takes the parent class id from the selected item (empty key means 0) and, once the ordering
    ''' dialog succeeds, rebuilds the whole class subtree rather than reordering nodes one by one.
    ''' </summary>
    Private Sub OrderRoleClass()
        Dim superClassId As Integer
        If m_oState.ItemKey = "" Then
            superClassId = 0
        Else
            superClassId = CInt(m_oState.ItemKey)
        End If

        If Not CMControl.OrderRoleClass(superClassId) Then Exit Sub

        '刷新分类树
        '先去掉再添加。
        RemoveRoleClass()
        ' AddRoleClass must follow RemoveRoleClass, which has just emptied the roles' node and
        ' restored the role-group node.
        AddRoleClass()
    End Sub
    Private Sub tPopSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopSort.Click
        ' Only department, user and network-auth user nodes have a sort action; any other node
        ' type does nothing here.
        If m_oState.NodType = SMTvType.Dept Then
            Me.OrderDept()
        ElseIf m_oState.NodType = SMTvType.User Or m_oState.NodType = SMTvType.NetAuthUser Then
            Me.OrderUser()
        End If
    End Sub
#Region "排序部门　"
    ''' <summary>
    ''' After the departments under the selected key are reordered, the department tree is rebuilt,
    ''' the node type is reset to NA and the grid columns are cleared, so nothing from the old
    ''' selection remains on screen.
    ''' </summary>
    Private Sub OrderDept()
        Dim superid As String = m_oState.ItemKey

        If Not CMControl.OrderDept(superid) Then Exit Sub

        '刷新部门
        InitDept()
        m_oState.NodType = SMTvType.NA

        grd.ClearCols()
    End Sub
#End Region

#Region "排序用户"
    ''' <summary>
    ''' Reorders the users under the selected key and reloads the whole form only when the ordering
    ''' succeeds.
    ''' </summary>
    Private Sub OrderUser()
        Dim superid As String = m_oState.ItemKey

        If Not CMControl.OrderUser(superid) Then Exit Sub

        RefreshForm()
    End Sub

#End Region

#Region "导出设置"

    ''' <summary>
    ''' Exports the current node's SMS or mail records as a text file: SMS nodes are written by
    ''' ESSmsQ.WriteSms itself, while mail nodes are fetched as a recordset and written here as
    ''' tab-separated lines.
    ''' </summary>
    Private Sub tPopExportToTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopExportToTxt.Click
        Try

            Dim dftPath As String = SettingXmlHelper.GetDftPath(CESEnum_pathType.ExportData)
            Dim fileName As String = ModFolder.SelectFileDlg("txt", False, dftPath)
            If fileName = "" Then Exit Sub
            Dim k As Integer
            Dim dftPath1 As String = ""
            ' The folder of the chosen file becomes the new default export path; for
            ' "C:\exp\a.txt" k is 7 and the saved path is "C:\exp\" with its trailing backslash.
            ' If k is 1 or less, the old default stays.
            k = InStrRev(fileName, "\")
            If k > 1 Then
                dftPath1 = Strings.Left(fileName, k)
                SettingXmlHelper.SetDftPath(CESEnum_pathType.ExportData, dftPath1)
            End If

            ' Maps each SMS tree node type to the SMS state to export; the Excel export builds the
            ' same map.
            Dim dict As New Dictionary(Of Integer, CESEnum_SmState)
            dict.Add(SMTvType.OutSysSms, CESEnum_SmState.Resend)
            dict.Add(SMTvType.OutSysSmsSendSucc, CESEnum_SmState.sendSucc)
            dict.Add(SMTvType.OutSysSmsReceived, CESEnum_SmState.Received)
            dict.Add(SMTvType.OutSysSmsRecordSucc, CESEnum_SmState.record)
            dict.Add(SMTvType.OutSysSmsSendFail, CESEnum_SmState.sendFail)

            If dict.ContainsKey(m_oState.NodType) Then
                Dim oMsg As New ESSmsQ
                Dim connPara As CESTypeConnState = g_newConnState

                ' The SMS queue is connected against the ESSystem database set on connPara, while
                ' g_newConnState is still used for the app id.
                connPara.db = "ESSystem"
                oMsg.Connect(connPara)
                ' The SMS queue writes the file itself, so the routine reports completion and
                ' exits before the recordset writer below.
                oMsg.WriteSms(fileName, dict(m_oState.NodType), g_newConnState.loginInfo.appId)

                EchoMsg(ResourceControl.LoadResString(27649))

                Exit Sub
            End If

            Dim rs As CLDBCommon.IESRecordset = Nothing

            ' The today, week, month and all-mail nodes all export received mail; their date range
            ' is set inside GetEmailToExport from the same node type.
            Select Case m_oState.NodType
                Case SMTvType.OutSysEMailSendSucc
                    GetEmailToExport(CESEnum_mailState.sendSucc, rs)
                Case SMTvType.OutSysEMailReceivedNotResend
                    GetEmailToExport(CESEnum_mailState.Resend, rs)
                Case SMTvType.TodayEmail, SMTvType.WeekEmail, SMTvType.MonthEmail, SMTvType.AllEMail
                    GetEmailToExport(CESEnum_mailState.Received, rs)
                Case SMTvType.OutSysEMailSendFail
                    GetEmailToExport(CESEnum_mailState.sendFail, rs)

            End Select

            ' Overwritten: choosing an existing file replaces its content.
            Using SW As New StreamWriter(fileName, False)
            Dim strTmp As String = "", i As Int32
            Dim iFCount As Integer = rs.fieldCount
            ' Field names are taken from index 1 to fieldCount - 1, so field 0 is not exported;
            ' each name is followed by a tab, so fieldCount 4 gives
            ' "name1<tab>name2<tab>name3<tab>".
            For i = 1 To iFCount - 1
                strTmp = strTmp & rs.fieldName(i) & vbTab
            Next
            SW.WriteLine(strTmp)
            ' Writes rowCount lines, calling MoveNext after each. Because every field appends a
            ' tab, a line can only be empty when the recordset has one field or fewer, and such
            ' lines are skipped.
            For j As Integer = 1 To rs.rowCount
                strTmp = ""
                For i = 1 To iFCount - 1
                    strTmp = strTmp & rs.fields(i) & vbTab
                Next
                If strTmp <> "" Then
                    SW.WriteLine(strTmp)
                End If
                rs.MoveNext()
            Next
            End Using

            EchoMsg(ResourceControl.LoadResString(27649))
        Catch ex As Exception
            EchoError(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Exports the current node's SMS or mail records to an Excel file: both kinds are loaded as a
    ''' recordset, converted by Record2Arr into two arrays and passed with a single sheet name
    ''' ("Sms" or "Email") to CesControl.PopExportExl.
    ''' </summary>
    Private Sub tPopExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopExportToExcel.Click
        Try

            Dim dftPath As String = SettingXmlHelper.GetDftPath(CESEnum_pathType.ExportData)
            Dim strFileName As String = ModFolder.SelectFileDlg("xls,xlsx", False, dftPath)
            If strFileName = "" Then Exit Sub

            Dim myList As ArrayList, sheetname As List(Of String), arrEng As Array, arrChn As Array
            Dim k As Integer
            Dim dftPath1 As String = ""
            ' The chosen file's folder becomes the default export path, as in the text export.
            k = InStrRev(strFileName, "\")
            If k > 1 Then
                dftPath1 = Strings.Left(strFileName, k)
                SettingXmlHelper.SetDftPath(CESEnum_pathType.ExportData, dftPath1)
            End If

            Dim sheelName As String = ""
            Dim rs As CLDBCommon.IESRecordset = Nothing

            Dim dict As New Dictionary(Of Integer, CESEnum_SmState)
            dict.Add(SMTvType.OutSysSms, CESEnum_SmState.Resend)
            dict.Add(SMTvType.OutSysSmsSendSucc, CESEnum_SmState.sendSucc)
            dict.Add(SMTvType.OutSysSmsReceived, CESEnum_SmState.Received)
            dict.Add(SMTvType.OutSysSmsRecordSucc, CESEnum_SmState.record)
            dict.Add(SMTvType.OutSysSmsSendFail, CESEnum_SmState.sendFail)
            If dict.ContainsKey(m_oState.NodType) Then
                sheelName = "Sms"
                Dim oMsg As New ESSmsQ
                Dim connPara As CESTypeConnState = g_newConnState
                connPara.db = "ESSystem"
                oMsg.Connect(connPara, "", "")
                ' Unlike the text export, SMS records are read into a recordset here so they go
                ' through the same Excel path as mail.
                rs = oMsg.GetAllForExport(dict(m_oState.NodType), g_newConnState.loginInfo.appId)
            Else
                Select Case m_oState.NodType
                    Case SMTvType.OutSysEMailSendSucc
                        sheelName = "Email"
                        GetEmailToExport(CESEnum_mailState.sendSucc, rs)
                    Case SMTvType.OutSysEMailReceivedNotResend
                        sheelName = "Email"
                        GetEmailToExport(CESEnum_mailState.Resend, rs)
                    Case SMTvType.TodayEmail, SMTvType.WeekEmail, SMTvType.MonthEmail, SMTvType.AllEMail
                        sheelName = "Email"
                        GetEmailToExport(CESEnum_mailState.Received, rs)
                    Case SMTvType.OutSysEMailSendFail
                        sheelName = "Email"
                        GetEmailToExport(CESEnum_mailState.sendFail, rs)
                End Select
            End If

            myList = New ArrayList
            sheetname = New List(Of String)
            arrEng = Nothing
            arrChn = Nothing
            ' arrEng and arrChn start as Nothing and are filled by Record2Arr from the recordset.
            ExportData.Record2Arr(rs, arrEng, arrChn, 1, "1")

            ' myList carries the two arrays in the order arrEng then arrChn, alongside the one
            ' sheet name.
            myList.Add(arrEng)
            myList.Add(arrChn)
            sheetname.Add(sheelName)

            CesControl.PopExportExl(strFileName, sheetname, myList)

            EchoMsg(ResourceControl.LoadResString(27649))
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub
    ''' <summary>
    ''' Loads mail for export into rs: successfully sent mail comes from GetAllMail, which is given
    ''' neither the filter nor the state, while every other state goes through GetAll with the
    ''' filter, the state and the app id.
    ''' </summary>
    Private Sub GetEmailToExport(ByVal state As CESEnum_mailState, ByRef rs As CLDBCommon.IESRecordset)
        Try
            Dim oRepo As New ESMailQ
            Dim filter As CESType_mailFilter
            Dim rowCount As Int32

            oRepo.Connect(g_newConnState, "", "")
            filter = New CESType_mailFilter
            With filter
                Select Case m_oState.NodType
                    Case SMTvType.TodayEmail
                        ' The today, week and month nodes set a range ending at Today; the week
                        ' range starts seven days earlier and the month range one calendar month
                        ' earlier, with DateAdd moving a day past the month's end back to its last
                        ' day. Other node types leave the filter at its defaults.
                        .startDate = DateAdd("s", -1, Today)
                        .endDate = Today
                    Case SMTvType.WeekEmail
                        .startDate = DateAdd("ww", -1, Today)
                        .endDate = Today
                    Case SMTvType.MonthEmail
                        .startDate = DateAdd("m", -1, Today)
                        .endDate = Today
                End Select
            End With

            If state = CESEnum_mailState.sendSucc Then
                rs = oRepo.GetAllMail()
            Else
                rowCount = 0
                rs = oRepo.GetAll(filter, rowCount, state, g_newConnState.loginInfo.appId, 0, 0, "", 0)
            End If

        Catch ex As Exception
            ' Errors are passed on to the caller, which reports them and stops the export.
            Throw
        End Try
    End Sub
#End Region

#Region "用户附加属性"
    Private Sub tPopUserAddProp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopUserAddProp.Click
        CMControl.SettingUserAddProp()
    End Sub
#End Region

#Region "授权用户"
    Private Sub mPopAuth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopAuth.Click
        Dim f As New frmAdm_UserAuth
        ' The user-auth form receives the grid's value at the current row in the column given by
        ' m_oState.Id.
        f.ShowAndReturn(grd.Text(grd.CurrentRowIndex, m_oState.Id))
    End Sub
#End Region

#Region "保存日志"
    ''' <summary>
    ''' Saves the current search result as text: log nodes use m_oFilter, IM nodes use m_oImFilter
    ''' with the app id, and any other node type does nothing after the file is chosen.
    ''' </summary>
    Private Sub tPopLogSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopLogSaveAs.Click
        Me.SaveFileDlg.Filter = "*.txt|*.txt"
        Me.SaveFileDlg.FileName = ""

        If Me.SaveFileDlg.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If
        If m_oState.NodType = SMTvType.NewLogItem Then


            '获取日志结果
            Dim oRepo As New ESLogRepo
            oRepo.Connect(g_newConnState, "", "")

            ' Save failures are reported directly from the repository's error details rather than
            ' thrown.
            If Not oRepo.SaveSearchLogResult(m_oFilter, SaveFileDlg.FileName) Then
                EchoError(oRepo.ErrNumber, oRepo.ErrDescription, oRepo.ErrSource, True, 0)
            End If
        ElseIf m_oState.NodType = SMTvType.Im Then
            Dim q As New ESImQ
            q.Connect(g_newConnState, "", "")
            If Not q.SaveSearchImResult(m_oImFilter, SaveFileDlg.FileName, g_newConnState.loginInfo.appId) Then
                EchoError(q.ErrNumber, q.ErrDescription, q.ErrSource, True, 0)
            End If
        End If

    End Sub
#End Region

#Region "保存池中文件，另存美剧"
    Private Sub tPopSavePicOrLinkInDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopSavePicOrLinkInDB.Click
        CMControl.SavePicOrLinkInNFS(False)
    End Sub
    Private Sub mOpSavePicOrLinkInDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mOpSavePicOrLinkInDB.Click
        CMControl.SavePicOrLinkInNFS(False)
    End Sub
#End Region

#Region "保存即时消息"
    Private Sub tPopSaveIm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopSaveIm.Click
        Me.SaveIm()
    End Sub

    Private Sub tPopClearIm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopClearIm.Click
        Me.ClearIm()
    End Sub
    ''' <summary>
    ''' The flag is reset first, so a cancelled dialog, a failed write or an exception all leave it
    ''' False for ClearIm.
    ''' </summary>
    Private Sub SaveIm()
        m_bImSaved = False
        Try
            Dim q As New ESImQ
            q.Connect(g_newConnState, "", "")
            Me.SaveFileDlg.Filter = "*.txt|*.txt"
            Me.SaveFileDlg.FileName = ""

            If Me.SaveFileDlg.ShowDialog() = DialogResult.OK Then
                If Not q.SaveIm2Txt(Me.SaveFileDlg.FileName, g_newConnState.loginInfo.appId) Then
                    ' Raising here moves control to the Catch block, which reports the message
                    ' with the parent control's text as the source and leaves m_bImSaved False.
                    Err.Raise(q.ErrNumber, , q.ErrDescription)
                    Exit Sub
                End If
                m_bImSaved = True
            Else
                Exit Sub
            End If
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Parent.Text, True, 0)
        End Try
    End Sub
    Private Sub ClearIm()
        Try
            ' The IM queue is connected before the question is asked, so a connection failure is
            ' reported and no prompt appears.
            Dim q As New ESImQ
            q.Connect(g_newConnState, "", "")

            ' Yes saves the messages first and clears only once they are saved, No clears without
            ' saving, and Cancel leaves everything as it is.
            Dim ret As DialogResult = EchoMsg(ResourceControl.LoadResString(50289), MessageBoxButtons.YesNoCancel, ResourceControl.LoadResString(14))
            If ret.Equals(DialogResult.Yes) Then
                Me.SaveIm()
                If Not m_bImSaved Then Exit Sub
            ElseIf ret.Equals(DialogResult.Cancel) Then
                Exit Sub
            End If

            ' A failed clear is raised and reported; the grid is reloaded only after the clear
            ' succeeds.
            If Not q.ClearIm(g_newConnState.loginInfo.appId) Then
                Err.Raise(q.ErrNumber, , q.ErrDescription)
            End If

            RefreshGrid(1, 0, "", SortOrder.None)
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Parent.Text, True, 0)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Maps a user add-property's base type to a .NET type: DateType gives Date, IntType gives
    ''' Int32, and the string types and every other base type give String.
    ''' </summary>
    Private Function GetFieldType(ByVal addPropSetting As ESUserAddPropSetting) As System.Type


        If addPropSetting.BaseType = CESEnum_BaseType.DateType Then
            Return GetType(Date)
        ElseIf addPropSetting.BaseType = CESEnum_BaseType.BigStr Or _
        addPropSetting.BaseType = CESEnum_BaseType.Phone Or _
        addPropSetting.BaseType = CESEnum_BaseType.ShortStr Then
            Return GetType(String)
        ElseIf addPropSetting.BaseType = CESEnum_BaseType.IntType Then
            Return GetType(Int32)
        Else
            Return GetType(String)
        End If
    End Function

    Private Sub tPopExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopExport.Click


        ''选择要保存的位置
        Dim SaveFileDlg = New Windows.Forms.SaveFileDialog
        ' A local save dialog is used here with an Excel filter from the resources, falling back
        ' to the xlsx and xls entries given.
        SaveFileDlg.Filter = ResourceControl.LoadResString("50290", "Excel文件(*.xlsx)|*.xlsx|Excel文件(*.xls)|*.xls")
        SaveFileDlg.FilterIndex = 0
        Dim res As DialogResult = SaveFileDlg.ShowDialog(Me)
        If res = Windows.Forms.DialogResult.Cancel Then
            Return
        End If
        Dim ExportPath As String = SaveFileDlg.FileName
        ' An empty file name is treated like a cancel.
        If String.IsNullOrEmpty(ExportPath) Then
            Return
        End If

        ' Department and department-group nodes export departments, role nodes export roles, user
        ' nodes export users, and any other node type exports nothing.
        If m_oState.NodType = SMTvType.Dept OrElse m_oState.NodType = SMTvType.DeptGroup Then    ''部门
            Me.ExportDepts(ExportPath)
        ElseIf m_oState.NodType = SMTvType.Role Then
            Me.ExportRoles(ExportPath)
        ElseIf m_oState.NodType = SMTvType.User Then
            Me.ExportUsers(ExportPath)
        End If


    End Sub

    ''' <summary>
    ''' Writes departments as number, name and superior number, skipping the "_root" and "_out"
    ''' entries.
    ''' </summary>
    Private Sub ExportDepts(ByVal filePath As String)

        '格式：部门编号 部门名称 上级编号

        Dim repo As New ESDeptRepo
        repo.Connect(g_newConnState, "", "")

        Dim l As ESDepts = repo.GetList(-1, "1,2")
        Dim tb As New System.Data.DataTable
        ' The table name and column headers come from resources, with the Chinese defaults used
        ' when no resource string is found.
        tb.TableName = ResourceControl.LoadResString("51814", "部门")
        tb.Columns.Add(ResourceControl.LoadResString("50123", "部门编号"), GetType(System.String))
        tb.Columns.Add(ResourceControl.LoadResString("50124", "部门名称"), GetType(System.String))
        tb.Columns.Add(ResourceControl.LoadResString("51213", "上级编号"), GetType(System.String))
        For i As Int32 = 0 To l.Count - 1
            If l(i).No = "_root" Then
                Continue For
            End If
            If l(i).No = "_out" Then
                Continue For
            End If
            Dim row As System.Data.DataRow = tb.NewRow()
            row(0) = l(i).No
            row(1) = l(i).Name
            ' A superior of "_root" is written as empty, so a department directly under the root
            ' shows no superior number.
            row(2) = IIf(l(i).SuperNo = "_root", "", l(i).SuperNo)
            tb.Rows.Add(row)
        Next
        ExportToExcel(tb, filePath)

    End Sub

    ''' <summary>
    ''' Writes every role returned by the repository as name, description and superior role name,
    ''' without filtering; the columns are added without a type, so the DataTable makes them String.
    ''' </summary>
    Private Sub ExportRoles(ByVal filePath As String)
        Dim repo As New ESRoleRepo
        repo.Connect(g_newConnState, "", "")

        Dim l As ESRoles = repo.GetList(False, "", False, False)
        Dim tb As New System.Data.DataTable
        tb.TableName = ResourceControl.LoadResString("R50003", "角色")
        tb.Columns.Add(ResourceControl.LoadResString("R51613", "角色名称"))
        tb.Columns.Add(ResourceControl.LoadResString("R51614", "角色说明"))
        tb.Columns.Add(ResourceControl.LoadResString("R51615", "上级角色"))
        For i As Int32 = 0 To l.Count - 1
            Dim row As System.Data.DataRow = tb.NewRow()
            row(0) = l(i).Name
            row(1) = l(i).Description
            row(2) = l(i).SuperRoleName
            tb.Rows.Add(row)
        Next
        ExportToExcel(tb, filePath)
    End Sub

End Class
End Namespace
