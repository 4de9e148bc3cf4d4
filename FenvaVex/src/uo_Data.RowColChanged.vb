' Turns the status and permission columns of the selected grid row into m_oState, then derives the
' menu flags in m_oMenuState from that state, the user's roles and the node type, and applies them
' with AdjustMenu. A column is read only when its index in m_oGridHeader is non-zero, so an index
' of 0 means the column is absent and the field keeps its reset default. The menu is adjusted
' before the detail tables are reloaded for the same row.
Imports ESSunnyExcel._ESSunnyExcel
Imports ESSunnyExcel.ESEXCEL
Imports CLDBCommon
Imports System.Management
Imports ESNFS.ESNFS
Imports ESNFS
Imports System.Drawing.Printing
Imports System.Data.Common
Imports Ocx11
Imports NFS_UI

Namespace FenvaVex
Partial Public Class uo_Data
    Inherits Uo_BaseControl

#Region " UpdateState "

    ''' <summary>
    ''' Rebuilds m_oState from the selected grid row, then derives m_oMenuState from it and applies
    ''' it through AdjustMenu, and shows the row's detail rows. Nothing happens until m_oState exists.
    ''' </summary>
    Private Sub RowColChanged(ByVal rowIndex As Integer)
        Dim bCanLock As Boolean
        Dim bCanUnLock As Boolean

        If m_oState Is Nothing Then
            Exit Sub
        End If

        ' AdjustMenuState runs before the state is reset and re-read, so every row-specific value
        ' below is derived after it.
        If m_oState.BRefresh Then
            AdjustMenuState(m_oState.RealType)
        End If

        With m_oState
            ' Each per-row field is reset first, with -1 for the lock and notice states, so an
            ' empty grid (BEmpty) or a missing column leaves the row with no rights. TId and
            ' SaveRetData are not reset and keep the previous row's values when their column is
            ' absent.
            .RcId = ""
            .WiId = ""
            .LstFiller = 0
            .LockState = -1
            .LockDeleteState = -1
            .NoticeState = -1
            .BUpd = False
            .BDel = False
            .BExp = False
            .BPrt = False
            .CanLock = False
            .CanUnlock = False
            .BExpired = False
            .State1 = 0
            .IsFirst = False
            .CanWatchWfProc = False
            .CanReturn = False

            If .BEmpty Then
                'do nothing
            Else
                If m_oGridHeader.rcId <> 0 Then
                    .RcId = grd.Text(rowIndex, m_oGridHeader.rcId)
                End If

                If m_oGridHeader.wiId <> 0 Then
                    .WiId = grd.Text(rowIndex, m_oGridHeader.wiId)
                End If

                If m_oGridHeader.lstFiller <> 0 Then
                    ' CInt and CBool convert the cell text and throw on an empty or non-numeric
                    ' cell; CBool also accepts numeric text, so "1" gives True.
                    .LstFiller = CInt(grd.Text(rowIndex, m_oGridHeader.lstFiller))
                End If

                If m_oGridHeader.lockState <> 0 Then
                    .LockState = CInt(grd.Text(rowIndex, m_oGridHeader.lockState))
                End If

                If m_oGridHeader.lockDeleteState <> 0 Then
                    .LockDeleteState = CInt(grd.Text(rowIndex, m_oGridHeader.lockDeleteState))
                End If

                If m_oGridHeader.noticeState <> 0 Then
                    .NoticeState = CInt(grd.Text(rowIndex, m_oGridHeader.noticeState))
                End If

                If m_oGridHeader.canUpdate <> 0 Then
                    .BUpd = CBool(grd.Text(rowIndex, m_oGridHeader.canUpdate))
                End If

                If m_oGridHeader.isFirst <> 0 Then
                    ' IsFirst is True only when the cell's numeric value is 2, e.g. "2" gives True
                    ' and "1" gives False.
                    .IsFirst = CDbl(grd.Text(rowIndex, m_oGridHeader.isFirst)) = 2
                End If

                '是否能查看流程状态
                If m_oGridHeader.canWatchWfProc <> 0 Then
                    ' Only a value of exactly 1 allows watching the workflow process.
                    .CanWatchWfProc = CDbl(grd.Text(rowIndex, m_oGridHeader.canWatchWfProc)) = 1
                End If

                If m_oGridHeader.tId <> 0 Then
                    .TId = CInt(grd.Text(rowIndex, m_oGridHeader.tId))
                End If

                If m_oGridHeader.canReturn <> 0 Then
                    .CanReturn = CBool(grd.Text(rowIndex, m_oGridHeader.canReturn))
                End If

                If m_oGridHeader.saveRetData <> 0 Then
                    .SaveRetData = CBool(grd.Text(rowIndex, m_oGridHeader.saveRetData))
                End If

                ' Without a workflow item id, the delete right comes straight from the column.
                If .WiId = "" Then
                    If m_oGridHeader.CanDelete <> 0 Then
                        .BDel = CBool(grd.Text(rowIndex, m_oGridHeader.CanDelete))
                    End If
                Else
                    '("在流程中的文件,只能由最后一个处理人撤消")

                    If m_oGridHeader.CanDelete <> 0 Then
                        ' Inside the With block, m_oState refers to the same fields assigned
                        ' above, so LstFiller, LockState and IsFirst must be read before this
                        ' line. Example: CanDelete "True", LstFiller 7, user Id 7, LockState 3,
                        ' IsFirst cell 2 gives True; LockState 1 gives False.
                        .BDel = CBool(grd.Text(rowIndex, m_oGridHeader.CanDelete)) AndAlso
                                m_oState.LstFiller = goUser.Id AndAlso
                                (m_oState.LockState = 0 OrElse m_oState.LockState = 3 OrElse
                                 m_oState.LockState = 4 OrElse m_oState.LockState = -1) AndAlso m_oState.IsFirst
                    End If

                End If

                If m_oGridHeader.canPrint <> 0 Then
                    .BPrt = CBool(grd.Text(rowIndex, m_oGridHeader.canPrint))
                End If

                ' For rows with a workflow item, printing needs both canPrint and canPrintRead. If
                ' canPrint is absent, BPrt stays False and the result is False.
                If Not .WiId = "" AndAlso m_oGridHeader.canPrintRead <> 0 Then
                    .BPrt = .BPrt AndAlso CBool(grd.Text(rowIndex, m_oGridHeader.canPrintRead))
                End If

                If m_oGridHeader.canExport <> 0 Then
                    .BExp = CBool(grd.Text(rowIndex, m_oGridHeader.canExport))
                End If

                If m_oGridHeader.canLock <> 0 Then
                    .CanLock = CBool(grd.Text(rowIndex, m_oGridHeader.canLock))
                End If

                If m_oGridHeader.canUnlock <> 0 Then
                    .CanUnlock = CBool(grd.Text(rowIndex, m_oGridHeader.canUnlock))
                End If

                If m_oGridHeader.state1 <> 0 Then
                    .State1 = CInt(grd.Text(rowIndex, m_oGridHeader.state1))
                End If

                ' For these node types, BUpd and BDel are forced True whatever the columns said,
                ' which overrides the workflow delete check above. BExpired compares the text of
                ' grid column 3 with m_sValue.
                If .NodType = CESEnum_DataTvType.ProcInstance Or
                    .NodType = CESEnum_DataTvType.ListFiller Or
                    .NodType = CESEnum_DataTvType.State3 Or
                    .NodType = CESEnum_DataTvType.Transmit Or
                    .NodType = CESEnum_DataTvType.GuaranteeL1 Or
                    .NodType = CESEnum_DataTvType.OrigReg Or
                    .NodType = CESEnum_DataTvType.ReplaceR Or
                    .NodType = CESEnum_DataTvType.GuaranteeL3 Then
                    .BUpd = True
                    .BDel = True
                    .BExpired = grd.Text(rowIndex, 3) = m_sValue
                End If
            End If
        End With

        ' bCanUnLock holds for LockState 0, 3, 4 or -1, and -1 also covers an empty grid or a
        ' missing column. bCanLock additionally needs LockDeleteState 0 or 3, or LockState -1.
        bCanUnLock = m_oState.LockState = 0 Or m_oState.LockState = 3 Or m_oState.LockState = 4 Or m_oState.LockState = -1

        bCanLock = bCanUnLock And
                (m_oState.LockDeleteState = 0 Or m_oState.LockDeleteState = 3 Or m_oState.LockState = -1)

        ' Each branch assigns only its own group's flags. Flags a branch does not assign keep
        ' whatever m_oMenuState already held.
        Select Case m_oState.RealType
            Case CESEnum_DataTvType.TodoRoot, CESEnum_DataTvType.Todo     '待办
                m_oMenuState.bDo = m_oState.WiId <> ""
                m_oMenuState.bRepeal = m_oState.BDel AndAlso m_oState.WiId <> "" AndAlso m_oState.IsFirst AndAlso
                    (m_oState.LockDeleteState = 0 OrElse m_oState.LockState = -1)
                ' When repeal is offered, m_oState.BDel is cleared; m_oMenuState.bDel is not
                ' touched in this branch.
                If m_oMenuState.bRepeal Then m_oState.BDel = False
                ' Release needs a workflow item, State1 equal to 1, and a row that is not the
                ' first.
                m_oMenuState.bRelease = m_oState.WiId <> "" And m_oState.State1 = 1 And Not m_oState.IsFirst
                m_oMenuState.bProc = True
                m_oMenuState.bBack = m_oState.CanReturn AndAlso Not m_oState.IsFirst
            Case CESEnum_DataTvType.DoneRoot, CESEnum_DataTvType.Done
                '已办
                m_oMenuState.bReDo = (m_oState.WiId <> "" And bCanUnLock)
                m_oMenuState.bUndo = (m_oState.WiId <> "" And bCanUnLock)
                m_oMenuState.bDelProc = goUser.IsProcAdmin And m_oState.WiId <> "" And bCanUnLock AndAlso
                    (m_oState.LockDeleteState = 0 OrElse m_oState.LockState = -1)
                ' AndAlso means HasUnComWi is called only when bDelProc is already True.
                m_oMenuState.bStopProc = m_oMenuState.bDelProc AndAlso HasUnComWi(m_oState.WiId)
                m_oMenuState.bRepeal = m_oState.BDel AndAlso m_oState.WiId <> "" AndAlso m_oState.IsFirst AndAlso
                    bCanUnLock AndAlso (m_oState.LockDeleteState = 0 OrElse m_oState.LockState = -1)
                If m_oMenuState.bRepeal Then m_oState.BDel = False
                m_oMenuState.bProc = True
            Case CESEnum_DataTvType.TmpRW, CESEnum_DataTvType.TmpRO, CESEnum_DataTvType.TmpRWC
                ' Lock needs bCanLock and unlock needs its negation, so the two are never both
                ' offered. Example: LockState 1 makes bCanLock False, so only unlock can appear.
                m_oMenuState.bLock = m_oState.CanLock AndAlso bCanLock AndAlso m_oState.RcId <> ""
                m_oMenuState.bUnLock = m_oState.CanUnlock AndAlso (Not bCanLock) AndAlso m_oState.RcId <> ""
                ' Notice start is offered for notice states 0, 3 and 4, and close for 1 and 2. Any
                ' other value, including the -1 default, offers neither.
                m_oMenuState.bStartNotice = (goUser.IsAdministrator Or goUser.IsNoticeAdmin) AndAlso
                    (m_oState.NoticeState = 0 OrElse m_oState.NoticeState = 3 OrElse m_oState.NoticeState = 4)
                m_oMenuState.bCloseNotice = (goUser.IsAdministrator Or goUser.IsNoticeAdmin) AndAlso
                    (m_oState.NoticeState = 1 OrElse m_oState.NoticeState = 2)

                ' With a workflow item, plain delete is replaced by repeal and the workflow
                ' actions are enabled. Without one, the workflow actions are turned off and delete
                ' depends on BDel and bCanLock.
                If m_oState.WiId <> "" Then
                    m_oMenuState.bReDo = m_oState.LstFiller = goUser.Id And bCanUnLock
                    m_oMenuState.bUndo = m_oMenuState.bReDo
                    m_oMenuState.bProc = True
                    m_oMenuState.bDelProc = goUser.IsProcAdmin And bCanUnLock AndAlso
                        (m_oState.LockDeleteState = 0 OrElse m_oState.LockState = -1)
                    m_oMenuState.bRepeal = m_oState.BDel And bCanLock
                    m_oMenuState.bDel = False
                    m_oMenuState.bStopProc = m_oMenuState.bDelProc AndAlso HasUnComWi(m_oState.WiId)
                Else
                    m_oMenuState.bReDo = False
                    m_oMenuState.bUndo = False
                    m_oMenuState.bProc = False
                    m_oMenuState.bDelProc = False
                    m_oMenuState.bDel = m_oState.BDel And bCanLock
                    m_oMenuState.bRepeal = False
                    m_oMenuState.bStopProc = False
                End If
            Case CESEnum_DataTvType.TmpWord '个人模板
                ' The personal template node takes its sub-template flag from
                ' m_oESTmpWord.CustomSubTmp.
                m_oMenuState.bWordSubTmp = m_oESTmpWord.CustomSubTmp
                m_oMenuState.bDel = m_oState.BDel
        End Select
        ' This applies to every node type and needs no workflow item. So the BUpd forced True
        ' above still yields False here when WiId is set.
        m_oMenuState.bUpd = (m_oState.BUpd And m_oState.WiId = "") AndAlso
            (m_oState.LockState = 0 OrElse m_oState.LockState = 3 OrElse m_oState.LockState = 4 OrElse
             m_oState.LockState = -1)

        m_oMenuState.bExpired = m_oState.BExpired
        ' Resave is offered only for node types whose enum value is below ProcInstance.
        m_oMenuState.bResave = m_oMenuState.bUpd And m_oState.NodType < CESEnum_DataTvType.ProcInstance
        m_oMenuState.bExport = m_oState.BExp
        m_oMenuState.bPrint = m_oState.BPrt
        m_oMenuState.bPrintT = m_oState.BPrt
        ' Unlike bUpd, this flag ignores whether a workflow item is set.
        m_oMenuState.bRowInitPicOrLink = m_oState.BUpd And bCanUnLock

        ' This runs after the Select so that whatever bProc the branch chose is still gated by
        ' CanWatchWfProc. CanWatchWfProc stays False unless its column reads 1.
        m_oMenuState.bProc = m_oMenuState.bProc AndAlso m_oState.CanWatchWfProc
        ' AdjustMenu is called only after every flag has been assigned, so the menu reflects the
        ' complete state.
        AdjustMenu()

        ' The detail tabs show the record at hand: the tab shown reads its rows now, the others when chosen.
        If UoData.DetailNum > 0 Then
            UoData.uoDetailTables.RefreshData()
            ' The selected tab's index picks its own page size, sort name and sort mode, and the
            ' reload starts at page 1 for this row.
            Dim i As Integer = UoData.uoDetailTables.tab.SelectedIndex
            Page_RefreshData(i, rowIndex, 1, UoData.uoDetailTables.PageSize(i), UoData.uoDetailTables.SortName(i), UoData.uoDetailTables.sortMode(i))
        End If
    End Sub

#End Region

End Class
End Namespace
