Imports CLDBCommon
Imports ESCore3
Imports PubFunc

Namespace FenvaVex
Partial Public Class uo_Data
    Inherits Uo_BaseControl

    ''' <summary>
    ''' Supplies the bUpd and bReDo flags that OpenCase forwards to CesControl.OpenCase;
    ''' RemoveUserDefine sets it to Nothing, so OpenCase needs it assigned again before a case can
    ''' be opened.
    ''' </summary>
    Private m_oMenuState As dataMenuState
#Region "事件处理"

    Private Sub tbFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbFind.Click
        FindData()
    End Sub

    Private Sub tbOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOpen.Click
        OpenCaseOrWi(True)
    End Sub

    Private Sub tbUpd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbUpd.Click
        OpenItem()
    End Sub

    Private Sub tbNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNew.Click
        NewItem()
    End Sub

    Private Sub tbDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDel.Click
        DeleteItem()
    End Sub

    Private Sub tbRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbRedo.Click
        RedoWi()
    End Sub

    Private Sub tbUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbUndo.Click
        UndoWi()
    End Sub

    Private Sub tbProc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbProc.Click
        ProcWi()
    End Sub

    ''' <summary>
    ''' Both the lock and the unlock menu items call ChgLockState. That routine passes each record's
    ''' current lock values to the repository and does not choose a direction itself.
    ''' </summary>
    Private Sub mPopLock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopLock.Click
        ChgLockState()
    End Sub

    Private Sub mPopUnlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopUnlock.Click
        ChgLockState()
    End Sub

    ''' <summary>
    ''' Both notice menu items route to the same ChgNoticeState call; nothing from the clicked item
    ''' is passed along.
    ''' </summary>
    Private Sub mPopNotice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopNotice.Click
        ChgNoticeState()
    End Sub

    Private Sub mPopNoticeClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopNoticeClose.Click
        ChgNoticeState()
    End Sub
#End Region

    ''' <summary>
    ''' Loads the first created, non-hidden table for rtId. It asks cGetData for that table's
    ''' grouping recordset for the logged-in user and hangs the resulting folder chain under node.
    ''' It exits quietly when no table or no rows come back.
    ''' </summary>
    Private Sub ExpandTmpWordNode_(ByVal rtId As String, ByVal node As TreeNode)
        Dim oFilter As CESType_FilterRtTable
        Dim oGetData As cGetData
        Dim oRepo As ESRtTableRepo
        Dim oRs As CLDBCommon.IESRecordset
        Dim oTab As ESRtTable
        Dim oTabs As New ESRtTables
        Dim sHiddenCols As String = String.Empty
        On Error GoTo ErrHandler
        oFilter = New CESType_FilterRtTable
        oFilter.CreatedOnly = True
        oFilter.ExcludeHidden = True
        oFilter.RtId = rtId
        oRepo = New ESRtTableRepo
        oRepo.Connect(g_newConnState, "", "")
        oTabs = oRepo.GetAll(oFilter, True, False)
        ' With no matching table there is nothing to group by, so the node is left without
        ' children.
        If oTabs.Count = 0 Then Exit Sub
        oTab = oTabs.Item(0)
        Dim oFld As ESRtField
        ' The ids of hidden fields are appended as a comma list to the table's own HiddenFlds,
        ' which travels with oTab into GetGrpTree.
        For Each oFld In oTab.Fields
            If oFld.Hidden Then
                PubFunc.AppItemToList(CStr(oFld.Id), oTab.HiddenFlds, ",", False)
            End If
        Next
        oGetData = New cGetData
        oGetData.Connect(g_newConnState, "", "")
        oRs = oGetData.GetGrpTree(oTab, g_newConnState.loginInfo.userId, -1, 0, "")
        ' A failed query is turned into a raised error so it reaches ErrHandler, which echoes it
        ' with the parent window's caption and then clears the references.
        If oRs Is Nothing And oGetData.ErrNumber <> 0 Then
            Err.Raise(oGetData.ErrNumber, , oGetData.ErrDescription)
        End If
        If oRs.rowCount = 0 Then Exit Sub
        AddChildTree_(oRs, node, sHiddenCols, Nothing)
ExitProc:
        oRs = Nothing
        oTab = Nothing
        oTabs = Nothing
        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Parent.Text, True, 0)
        Resume ExitProc
    End Sub

    ''' <summary>
    ''' Turns each recordset row into a chain of folder nodes, one level per shown column, under
    ''' node. Rows that share leading values share the same nodes. When qry is given, only its
    ''' grouping fields are used and they are named "F" plus their field id.
    ''' </summary>
    Private Sub AddChildTree_(ByVal oRs As CLDBCommon.IESRecordset, ByVal node As TreeNode, ByVal sHiddenCols As String, Optional ByVal qry As cESQry = Nothing)
        Dim bQry As Boolean
        Dim iRow, iCol, iCols As Integer
        Dim iRows As Integer = oRs.rowCount
        If qry IsNot Nothing Then
            bQry = True
        End If
        iCols = oRs.fieldCount
        Dim sParentKey, sFlds, sKey, sFldName, sVal, sVals As String
        For iRow = 0 To iRows - 1
            sFlds = ""
            sVals = ""
            ' Every row starts its chain at node again; sParentKey then moves down one level for
            ' each non-blank value.
            sParentKey = node.Name
            For iCol = 0 To iCols - 1
                sFldName = oRs.fieldName(iCol)
                If bQry Then
                    If qry.Fld(sFldName) Is Nothing Then Continue For
                    If Not qry.Fld(sFldName).IsGrp Then Continue For
                End If
                ' Columns named in the comma list sHiddenCols are skipped entirely and add nothing
                ' to the key. Wrapping both sides in commas makes "A" match only a whole entry,
                ' not part of "AB".
                If InStr(1, "," & sHiddenCols & ",", "," & sFldName & ",", CompareMethod.Binary) = 0 Then
                    sVal = CStr(oRs.fields(iCol, ""))
                    If bQry Then
                        sFldName = "F" & CStr(qry.Fld(sFldName).FldId)
                    End If
                    ' Names and values are prepended, so the key holds the path from the deepest
                    ' level back up. For columns A="x" and B="y" under node "N", the first key is
                    ' built from "A:x|N" and the second from "B,A:y,:|\\@x|N".
                    If sFlds = "" Then
                        sFlds = sFldName
                    Else
                        sFlds = sFldName & "," & sFlds
                    End If
                    If iCol = 0 Then
                        sVals = sVal
                    Else
                        sVals = sVal & ",:|\\@" & sVals
                    End If
                    ' A blank value adds no node and keeps the current parent. Its name and value
                    ' still go into later keys, so rows that differ only by a blank level stay
                    ' apart.
                    If Trim(sVal) <> "" Then
                        sKey = TvNodeKey.NodeKey(11, sFlds & ":" & sVals & "|" & node.Name)
                        ' Checking the key first is what merges rows: a second row with the same
                        ' leading values reuses the existing folder instead of adding a duplicate.
                        If tv.GetNode(sKey) Is Nothing Then
                            tv.AddNode(sKey, sVal, sParentKey, DataKey.NodeIcon(CESEnum_DataTvType.DataFolder), "", False, False, False)
                        End If
                        sParentKey = sKey
                    End If
                End If
            Next
            ' The recordset is advanced by hand and read by column index, so it must be positioned
            ' on its first row when passed in.
            oRs.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' Detaches NaviClick from every navigation item before clearing the list, so removed items
    ''' keep no link back to this control. Errors are ignored so the clearing always runs to the
    ''' end.
    ''' </summary>
    Private Sub ClearItem()
        On Error Resume Next
        Dim oItem As ToolStripMenuItem

        If tbNavi.Visible Then
            For Each oItem In tbNavi.DropDownItems
                RemoveHandler oItem.Click, AddressOf NaviClick
            Next
            tbNavi.DropDownItems.Clear()
        End If
    End Sub

    Friend Overrides Sub RemoveUserDefine()
        ' After this, most commands dereference m_oState and m_oGridHeader without a check; only
        ' CurrentRtId_ tolerates Nothing.
        m_oMenuState = Nothing
        m_oGridHeader = Nothing
        m_oState = Nothing
        m_oQry = Nothing
        ClearItem()
    End Sub

    ''' <summary>
    ''' 获取案件, rcId和wiId字段，输入参数，已提供。
    ''' </summary>
    Private Sub GetRcId_(ByRef rcId As String, ByRef wiId As String)
        ' Reads the case id and work item id from the grid's current row, using the column
        ' positions held in m_oGridHeader; the current row index must not be negative.
        Dim iRow As Integer
        iRow = grd.CurrentRowIndex
        rcId = grd.Text(iRow, m_oGridHeader.rcId)
        wiId = grd.Text(iRow, m_oGridHeader.wiId)
    End Sub

#Region "菜单操作"

    Private Sub FindData()
        Dim sFilter As String
        Dim sRtId As String = m_oState.RtId
        sFilter = m_oState.DataFilter
        ' CMControl.DataFilter edits sFilter in place. A view passes the query definition and
        ' every other type passes m_oTabsNew. On False (cancelled) the stored filter and grid are
        ' left unchanged.
        If Not CMControl.DataFilter(sRtId, sFilter, m_oState.RealType, IIf(m_oState.RealType = CESEnum_DataTvType.View, m_oQry, m_oTabsNew)) Then
            Exit Sub
        End If
        m_oState.DataFilter = sFilter
        RefreshGrid("", "")
    End Sub

    ''' <summary>Whether the list has a record before and after the current row (the add-in's paging).</summary>
    Friend Sub CasePurview(ByRef prevCase As Boolean, ByRef nextCase As Boolean)
        ' With no current row (index -1) both flags come out False. With 5 rows and row 4 current,
        ' prevCase is True and nextCase is False.
        prevCase = grd.CurrentRowIndex > 0
        nextCase = grd.CurrentRowIndex >= 0 AndAlso grd.CurrentRowIndex < grd.RowCount - 1
    End Sub

    ''' <summary>The to-do list's work item in the first row after oldWiId's (the add-in's 办理下一条): the row is selected, rcId and wiId get it; "" when none follows.</summary>
    Friend Sub NextWi(ByVal oldWiId As String, ByRef rcId As String, ByRef wiId As String)
        ' Outside the to-do views, or when the grid has no work item column, it returns at once
        ' and leaves rcId and wiId as the caller passed them.
        If m_oGridHeader.wiId = 0 OrElse Not (m_oState.RealType = CESEnum_DataTvType.Todo OrElse m_oState.RealType = CESEnum_DataTvType.TodoRoot) Then Exit Sub
        Dim found As Boolean = False
        For row As Integer = 0 To grd.RowCount - 1
            ' found is set only after this test, so the row holding oldWiId is never chosen
            ' itself. With wiIds "a","","b" and oldWiId "a", the blank row is skipped and "b" is
            ' selected.
            If found AndAlso grd.Text(row, m_oGridHeader.wiId) <> "" Then
                grd.SelectedRow(row)
                GetRcId_(rcId, wiId)
                Exit Sub
            End If
            ' If oldWiId is not in the grid, found stays False and rcId and wiId are left
            ' unchanged.
            found = found OrElse grd.Text(row, m_oGridHeader.wiId) = oldWiId
        Next
    End Sub

    ''' <summary>Opens the record offset rows from the current one (the add-in's next/previous page).</summary>
    Friend Sub OpenCaseAt(ByVal offset As Integer, ByVal bReadOnly As Boolean)
        Dim row As Integer = grd.CurrentRowIndex + offset
        ' An offset that moves outside 0..RowCount-1 does nothing, so the selection stays where it
        ' was.
        If row < 0 OrElse row >= grd.RowCount Then Exit Sub
        grd.SelectedRow(row)
        OpenCase(bReadOnly)
    End Sub

    ''' <summary>
    ''' Returns True as soon as MarkOpen accepts the case. With isAsync the actual opening is
    ''' queued, so a later failure there does not change the result.
    ''' </summary>
    Private Function OpenCase(ByVal bReadOnly As Boolean, Optional ByVal bErr As Boolean = True, Optional ByVal isAsync As Boolean = True) As Boolean
        Dim bTodo As Boolean
        Dim bOpened As Boolean = False
        Dim rcId As String = String.Empty
        Dim wiId As String = String.Empty
        If grd.CurrentRowIndex >= 0 Then GetRcId_(rcId, wiId)
        If IsRcIdExisted(rcId) Then
            bTodo = False
            ' The done, to-do and read-only to-do views all pass bTodo = True to the opener; every
            ' other view passes False.
            If m_oState.RealType = CESEnum_DataTvType.Done OrElse m_oState.RealType = CESEnum_DataTvType.DoneRoot OrElse
               m_oState.RealType = CESEnum_DataTvType.Todo OrElse m_oState.RealType = CESEnum_DataTvType.TodoRoot OrElse
               m_oState.RealType = CESEnum_DataTvType.TodoReadOnly Then
                bTodo = True
            End If
            If CesControl.MarkOpen(rcId, "", bReadOnly, bErr, False, True) Then
                bOpened = True
                If isAsync Then
                    Try
                        Dim ctrl As uo_Data = Me
                        ' BeginInvoke queues the opener on the control's thread, so this handler
                        ' returns before the case window appears. All arguments, including the
                        ' menu flags and m_oState.WiId, are read now rather than when the call
                        ' runs.
                        ctrl.BeginInvoke(New PubDelegate.dl_9(Of String, Boolean, Boolean, ICAXCallerForExcel, Integer, Boolean, Boolean, String, Boolean)(AddressOf CesControl.OpenCase),
                                         rcId, bReadOnly, False, Nothing, m_iBannerId, m_oMenuState.bUpd, m_oMenuState.bReDo, m_oState.WiId, bTodo)
                    Catch ex As Exception
                        ' If queuing throws, the same call is made synchronously so the case still
                        ' opens.
                        CesControl.OpenCase(rcId, bReadOnly, False, Nothing, m_iBannerId, m_oMenuState.bUpd, m_oMenuState.bReDo, m_oState.WiId, bTodo)
                    End Try
                Else
                    CesControl.OpenCase(rcId, bReadOnly, False, Nothing, m_iBannerId, m_oMenuState.bUpd, m_oMenuState.bReDo, m_oState.WiId, bTodo)
                End If
            End If
        End If
        Return bOpened
    End Function

    Private Sub OpenItem()
        ' Node types 19 to 26 list notices, so their rows open the notice editor; every other node
        ' type opens the case for editing.
        Select Case m_oState.NodType
            Case 19, 20, 21, 22, 23, 24, 25, 26
                NoticeProp()
            Case Else
                OpenCase(False)
        End Select
    End Sub

    Private Sub DeleteItem()
        Select Case m_oState.NodType
            Case 19, 20, 21, 22, 23, 24, 25, 26
                DeleteNotice()
            Case Else
                ' Node type 27 deletes through the word-template path of DeleteCase.
                DeleteCase(m_oState.NodType = 27)
        End Select
    End Sub

    Private Sub NewItem()
        Select Case m_oState.NodType
            ' Only 20, 23 and 24 create a notice; other notice node types fall to NewCase. Type 27
            ' creates a word document only when the login's feature level is above 3, and
            ' otherwise does nothing.
            Case 20, 23, 24
                NewNotice()
            Case 27
                If g_newConnState.loginInfo.feature > 3 Then CreateWord()
            Case Else
                NewCase()
        End Select
    End Sub
#End Region

    Private Sub ImportData()
        ' Uses the current tree node's text and refreshes the grid afterwards; an empty rtId from
        ' CurrentRtId_ is passed through unchanged.
        CesControl.InitData(CurrentRtId_, tv.CurrentNode.Text)
        RefreshGrid("", "")
    End Sub
#Region "通知操作"

    Private Sub NewNotice()
        EditNotice()
    End Sub

    Private Sub NoticeProp()
        Dim id As String
        ' Column 5 holds the notice id, the same column DeleteNotice collects from.
        id = grd.Text(grd.CurrentRowIndex, 5)
        EditNotice(id)
    End Sub

    Private Sub EditNotice(Optional ByVal id As String = "")
        ' NewNotice calls this with the default empty id. The grid is reloaded only when the
        ' editor reports a change.
        If CMControl.EditNotice(id) Then
            RefreshGrid("", "")
        End If
    End Sub
#End Region

#Region "案件操作"

    Private Sub NewCase()
        Dim sRtId As String
        sRtId = CurrentRtId_()
        ' Only the template and query view types yield an rtId (see CurrentRtId_), so in other
        ' views the user gets a message instead of a new case.
        If sRtId = "" Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString(27664), True, ResourceControl.LoadResString(14))
            Exit Sub
        End If
        NewCaseByRtId(sRtId)
    End Sub

    Private Sub NewCaseByRtId(ByVal rtId As String)
        Try
            Dim ctrl As uo_Data = Me
            ' The lambda adapts the five-argument delegate to NewCase's six arguments by fixing
            ' the last one to False. The synchronous fallback below makes the same call.
            ctrl.BeginInvoke(New PubDelegate.dl_5(Of String, Boolean, String, ICAXCallerForExcel, Integer)(
                             Sub(sId, bReadOnly, sText, oCaller, iBannerId) CesControl.NewCase(sId, bReadOnly, sText, oCaller, iBannerId, False)),
                             rtId, False, "", Nothing, m_iBannerId)
        Catch ex As Exception
            CesControl.NewCase(rtId, False, "", Nothing, m_iBannerId, False)
        End Try
    End Sub

    Private Function CurrentRtId_() As String
        If m_oState Is Nothing Then Return ""
        Dim sRtId As String
        ' Or here does not short-circuit, which is harmless because m_oState was checked for
        ' Nothing above.
        If m_oState.RealType = CESEnum_DataTvType.TmpRW Or m_oState.RealType = CESEnum_DataTvType.TmpRWC Or
           m_oState.RealType = CESEnum_DataTvType.TmpWO Or m_oState.RealType = CESEnum_DataTvType.Qry Then
            sRtId = m_oState.RtId
        Else
            sRtId = ""
        End If
        Return sRtId
    End Function
#End Region
#Region "删除"

    Private Sub DeleteNotice()
        ' An empty list returns before the confirmation is shown.
        If m_oState.BEmpty Then Exit Sub
        Dim iChecked, i, iType, iRows As Integer
        Dim oRepo As New ESNoticeRepo
        On Error GoTo ErrHandler
        Dim sIds As String = ""
        If ErrorControl.EchoMsg(ResourceControl.LoadResString(27678), ErrorControl.QuestionStyle(), ResourceControl.LoadResString(14)).Equals(DialogResult.Yes) Then
            ' In multi-check mode the ids of all checked rows are joined with commas; with none
            ' checked an error is raised and ErrHandler shows it.
            If UoData.MultiChecked Then
                iRows = grd.RowCount
                iChecked = 0
                For i = 0 To iRows - 1
                    If grd.Checked(i) Then
                        iChecked += 1
                        PubFunc.AppItemToList(grd.Text(i, 5), sIds, ",", False)
                    End If
                Next
                If sIds = "" Then
                    Err.Raise(vbObjectError + 27665, , ResourceControl.LoadResString(27665))
                End If
            Else
                sIds = grd.Text(grd.CurrentRowIndex, 5)
            End If
            oRepo.Connect(g_newConnState, "", "")
            ' Types 20, 23 and 24 delete with type 0 and types 21, 22, 25 and 26 with type 1. Any
            ' other node type, 19 included, passes -1.
            iType = -1
            Select Case m_oState.NodType
                Case 20, 23, 24
                    iType = 0
                Case 21, 22, 25, 26
                    iType = 1
            End Select
            ' A repository failure skips the refresh and the success message and goes to
            ' ErrHandler.
            If Not oRepo.Delete(sIds, iType) Then
                Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
            End If
            RefreshGrid("", "")
            ErrorControl.EchoMsg(ResourceControl.LoadResString(27667))
        End If
ExitProc:
        oRepo = Nothing
        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, "DeleteNotice", True, 0)
        Resume ExitProc
    End Sub

    Private Sub DeleteCase(ByVal isWordTmp As Boolean)
        Dim iOk, iFail, iChecked As Integer
        On Error GoTo ErrHandler
        If m_oState.BEmpty Then Exit Sub
        Dim bUnlocked As Boolean
        Dim iLock, i, iRows As Integer
        Dim sIds As String = ""
        ' Only an explicit No cancels; the deletion goes ahead on any other answer.
        If ErrorControl.EchoMsg(ResourceControl.LoadResString(27678), ErrorControl.QuestionStyle(), ResourceControl.LoadResString(14)).Equals(DialogResult.No) Then
            Exit Sub
        End If
        If UoData.MultiChecked Then
            iRows = grd.RowCount
            iChecked = 0
            iOk = 0
            iFail = 0
            For i = 0 To iRows - 1
                If grd.Checked(i) Then
                    iChecked += 1
                    ' A checked row is queued only when its lockState is 0, 3 or 4, CanDelete is
                    ' true and it has no work item. Every other checked row counts as a failure
                    ' without being sent. With 5 checked and 3 eligible, the summary reports 5, 3
                    ' and 2.
                    iLock = CInt(grd.Text(i, m_oGridHeader.lockState))
                    bUnlocked = iLock = 0 Or iLock = 3 Or iLock = 4
                    If bUnlocked And CBool(grd.Text(i, m_oGridHeader.CanDelete)) And grd.Text(i, m_oGridHeader.wiId) = "" Then
                        PubFunc.AppItemToList(grd.Text(i, m_oGridHeader.rcId), sIds, ",", False)
                        iOk += 1
                    Else
                        iFail += 1
                    End If
                End If
            Next
            If sIds = "" Then
                Err.Raise(vbObjectError + 27665, , ResourceControl.LoadResString(27665))
            End If
        Else
            ' A single deletion uses the state's RcId rather than the grid cell, and is not
            ' checked for lock or CanDelete here.
            sIds = m_oState.RcId
        End If
        ' All collected ids go to one call. If it fails, nothing is reported as deleted and the
        ' grid is not refreshed.
        If isWordTmp Then
            If Not g_oEMnew.CaseDelete_Word(sIds, m_oState.RtId, False) Then
                Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
            End If
        ElseIf Not g_oEMnew.CaseDelete(sIds, m_oState.RtId, False, "") Then
            Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
        End If
        If UoData.MultiChecked Then
            ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(27666), iChecked, iOk, iFail))
        Else
            ErrorControl.EchoMsg(ResourceControl.LoadResString(27667))
        End If
        RefreshGrid("", "")
ExitProc:
        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, "DeleteCase", True, 0)
        Resume ExitProc
    End Sub
#End Region

#Region "工作流操作"

    Private Sub RedoWi()
        Dim iMsg As Integer
        Dim delIds As String
        Dim rcId As String = String.Empty
        Dim wiId As String = String.Empty
        delIds = String.Empty
        GetRcId_(rcId, wiId)
        If Not IsRcIdExisted(rcId) Then Exit Sub
        iMsg = 27679
        ' Only administrators and process administrators are checked for companion next steps.
        ' Finding one switches the prompt to 27712, and the same condition asks Undo to roll back
        ' all next steps.
        If goUser.IsAdministrator OrElse goUser.IsProcAdmin Then
            If g_oEMnew.NextStepsHasCom(wiId) Then
                iMsg = 27712
            End If
        End If
        If ErrorControl.EchoMsg(ResourceControl.LoadResString(iMsg), ErrorControl.QuestionStyle(), ResourceControl.LoadResString(14)).Equals(DialogResult.No) Then
            Exit Sub
        End If
        ' delIds is filled by Undo. A non-empty list is broadcast as a DelWi message before the
        ' work item is processed again.
        If Not Undo(wiId, True, delIds, iMsg = 27712) Then Exit Sub
        If delIds <> "" Then
            CMControl.SendESMsg(CESEnum_IMesop.DelWi, "", "", "", delIds, "", "")
        End If
        DealWi(True, True)
    End Sub

    Private Sub UndoWi()
        If m_oState.BEmpty Then Exit Sub
        Dim bUnlocked As Boolean
        Dim i, iLock, iFail, iChecked, iMsg, iDone, iRows As Integer
        Dim lstHasCom As List(Of String)
        Dim delIds As String = String.Empty
        iMsg = 27681
        lstHasCom = New List(Of String)
        Dim wiId As String
        ' This first pass records which work items have companion next steps, so that each later
        ' Undo call can pass its own undoAllNextSteps flag. The prompt changes if any item has
        ' them.
        If goUser.IsAdministrator OrElse goUser.IsProcAdmin Then
            Dim bHasCom As Boolean = False
            If UoData.MultiChecked Then
                For i = 0 To grd.RowCount - 1
                    If grd.Checked(i) Then
                        wiId = grd.Text(i, m_oGridHeader.wiId)
                        If g_oEMnew.NextStepsHasCom(wiId) Then
                            bHasCom = True
                            lstHasCom.Add(wiId)
                        End If
                    End If
                Next
            ElseIf g_oEMnew.NextStepsHasCom(m_oState.WiId) Then
                bHasCom = True
                lstHasCom.Add(m_oState.WiId)
            End If
            If bHasCom Then
                iMsg = 27712
            End If
        End If
        If ErrorControl.EchoMsg(ResourceControl.LoadResString(iMsg), ErrorControl.QuestionStyle(), ResourceControl.LoadResString(14)).Equals(DialogResult.No) Then
            Exit Sub
        End If
        iDone = 0
        If UoData.MultiChecked Then
            iRows = grd.RowCount
            iChecked = 0
            iFail = 0
            ' Each checked row is counted, then judged by the view. To-do rows need unlock state,
            ' state1 = 1 and a work item. Done rows need unlock state and a work item. Template
            ' rows also need the last filler to be the current user. In other views checked rows
            ' count as neither done nor failed.
            For i = 0 To iRows - 1
                If grd.Checked(i) Then
                    iChecked += 1
                    wiId = grd.Text(i, m_oGridHeader.wiId)
                    iLock = CInt(grd.Text(i, m_oGridHeader.lockState))
                    bUnlocked = iLock = 0 Or iLock = 3 Or iLock = 4
                    Select Case m_oState.RealType
                        Case CESEnum_DataTvType.TodoRoot, CESEnum_DataTvType.Todo
                            If bUnlocked And CDbl(grd.Text(i, m_oGridHeader.state1)) = 1 And wiId <> "" Then
                                ' Undo is called with bErr False, so a failed row is only counted
                                ' and the loop goes on.
                                If Undo(wiId, False, delIds, lstHasCom.Contains(wiId)) Then
                                    iDone += 1
                                Else
                                    iFail += 1
                                End If
                            Else
                                iFail += 1
                            End If
                        Case CESEnum_DataTvType.DoneRoot, CESEnum_DataTvType.Done
                            If bUnlocked And wiId <> "" Then
                                If Undo(wiId, False, delIds, lstHasCom.Contains(wiId)) Then
                                    iDone += 1
                                Else
                                    iFail += 1
                                End If
                            Else
                                iFail += 1
                            End If
                        Case CESEnum_DataTvType.TmpRW, CESEnum_DataTvType.TmpRO, CESEnum_DataTvType.TmpRWC
                            If wiId <> "" And CDbl(grd.Text(i, m_oGridHeader.lstFiller)) = goUser.Id And bUnlocked Then
                                If Undo(wiId, False, delIds, lstHasCom.Contains(wiId)) Then
                                    iDone += 1
                                Else
                                    iFail += 1
                                End If
                            Else
                                iFail += 1
                            End If
                    End Select
                End If
            Next
            If iChecked = 0 Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString(27672), True, ResourceControl.LoadResString(14))
            Else
                ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(27673), iChecked, iDone, iFail))
            End If
        ElseIf Undo(m_oState.WiId, True, delIds, lstHasCom.Contains(m_oState.WiId)) Then
            iDone = 1
        End If
        ' The same delIds variable goes to every Undo call and is broadcast once after all of
        ' them.
        If delIds <> "" Then
            CMControl.SendESMsg(CESEnum_IMesop.DelWi, "", "", "", delIds, "", "")
        End If
        ' The tree is rebuilt only when at least one work item was undone.
        If iDone > 0 Then
            RefreshTree(True, True)
        End If
    End Sub

    ''' <summary>
    ''' Returns g_oEMnew.Undo's result. With bErr, a failure is raised into this function's own
    ''' ErrHandler, which shows it. Callers therefore never get an exception, only False. Without
    ''' bErr, failures are silent.
    ''' </summary>
    Private Shared Function Undo(ByVal wiId As String, Optional ByVal bErr As Boolean = True, Optional ByRef delIds As String = "", Optional ByVal undoAllNextSteps As Boolean = False) As Boolean
        On Error GoTo ErrHandler
        Dim sMsg As String = ""
        Undo = g_oEMnew.Undo(wiId, delIds, sMsg, undoAllNextSteps, Nothing)
        If Not Undo Then
            If g_oEMnew.ErrNumber <> 0 Then
                If bErr Then
                    Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
                End If
            ElseIf bErr Then
                Err.Raise(vbObjectError + 27675, , ResourceControl.LoadResString(27675))
            End If
        End If
ExitProc:
        Exit Function
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume ExitProc
    End Function

    Private Sub ProcWi()
        Dim bChanged As Boolean
        Dim rcId As String = String.Empty
        Dim wiId As String = String.Empty
        GetRcId_(rcId, wiId)
        If Not IsRcIdExisted(rcId) Then Exit Sub
        bChanged = False
        ' The last argument is True when LockState is 1 or 2. bChanged comes back by reference and
        ' decides whether the tree is rebuilt.
        CMControl.ShowwfSchedule(wiId, 1, bChanged, m_oState.LockState = 1 Or m_oState.LockState = 2)
        If bChanged Then
            RefreshTree(True, True)
        End If
    End Sub

    Private Sub ChgLockState()
        If m_oState.BEmpty Then Exit Sub
        ' A lock state of -1 means there is no lock value to change, so nothing is sent.
        If m_oState.LockState = -1 Then Exit Sub
        On Error GoTo ErrHandler
        Dim iCols, iRow, i As Integer
        Dim oRepo As New cRepCaseRepo
        oRepo.Connect(g_newConnState, "", "")
        Dim iCol As Integer
        If UoData.MultiChecked Then
            With grd
                For i = 0 To .RowCount - 1
                    If .Checked(i) Then
                        ' Rows are sent one at a time. The first failure raises and stops the
                        ' loop, and rows already changed are not reverted by this code.
                        If Not oRepo.OpenLock(.Text(i, m_oGridHeader.rcId), CInt(.Text(i, m_oGridHeader.lockState)), CInt(.Text(i, m_oGridHeader.lockDeleteState))) Then
                            Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
                        End If
                    End If
                Next
            End With
        ElseIf Not oRepo.OpenLock(m_oState.RcId, m_oState.LockState, m_oState.LockDeleteState) Then
            Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
        End If
        ' Row index and column count are saved before the reload. Afterwards the first visible
        ' cell of the same row index is selected and scrolled into view, if the grid still has
        ' that many rows.
        iRow = grd.CurrentRowIndex
        iCols = grd.ColumnCount
        RefreshGrid("", "")
        If iRow < grd.RowCount Then
            For iCol = 0 To iCols - 1
                If grd.Rows(iRow).Cells(iCol).Visible Then
                    grd.CurrentCell = grd.Rows(iRow).Cells(iCol)
                    grd.FirstDisplayedScrollingRowIndex = iRow
                    Exit For
                End If
            Next
        End If
ExitProc:
        oRepo = Nothing
        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, "changeLockState", True, 0)
        Resume ExitProc
    End Sub
#End Region

End Class
End Namespace
