' Decides which Excel menu and ribbon items are enabled for the active workbook, and pushes each
' state through g_oOperator. DealMenu sets the book-level states. For a case book it reads the
' workflow task, the template, the rule list, the operator groups and the source-file repository,
' then hands paste and formula settings on through InitOperatorBookProp. The selection handlers
' settle cell-level states and, on a real selection change, open the matching input helper.
' DealMenu turns the cell-level items off and SelectionChange turns them back on per cell, so
' SelectionChange has to run after DealMenu. Both share m_oActBook and the ActT, ActF and ActV
' values it carries.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports EsBarcode
Imports ESClSvr
Imports ESClSvr.ESClSvrDm
Imports ESCloudBiz2
Imports ESCloudService
Imports ESCloudService3
Imports ESDm
Imports ESFpCore
Imports ESFpPro
Imports EsXlUI
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Ocx11.CESOcxEnum
Imports ESCore3

Partial Public Class ESXlMain

#Region "菜单相关"
    ''' <summary>
    ''' Returns True when there is no active book or the book is not a case book. A case book needs
    ''' both CanPrint and PrtEnabled. A new or first-step book is also blocked when its template
    ''' sets NoSaveNoPrint. This is the same print rule DealMenu applies.
    ''' </summary>
    Private Function CanPrint() As Boolean
        Dim canPrt As Boolean = True
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then
            Return canPrt
        End If
        Dim wBook As XlCaseBook = m_oActBook
        canPrt = wBook.CanPrint AndAlso wBook.PrtEnabled
        If canPrt AndAlso (wBook.IsNew OrElse wBook.IsFirst) Then canPrt = Not wBook.TmpProp.NoSaveNoPrint
        Return canPrt
    End Function

    ''' <summary>
    ''' Every flag starts False. If an error is caught below, the menu states are still pushed with
    ''' whatever values were reached before it, and the rest stay disabled.
    ''' </summary>
    Private Sub DealMenu(bkType As CESEnum_BookType)
        Dim hasDock As Boolean = False
        Dim canSave As Boolean = False
        Dim canUntread As Boolean = False
        Dim appRule As Boolean = False
        Dim saveTL As String = String.Empty
        Dim canPrt As Boolean = False
        Dim canSaveAs As Boolean = False
        Dim canSaveL As Boolean = False
        Dim canUpd As Boolean = False
        Dim canRedo As Boolean = False
        ' Created up front but only connected when the editable book has a work item.
        Dim oRepo As New cWorkflowRepo()
        Dim canUnprotect As Boolean = False
        Dim isCasePg As Boolean
        Dim ckReadDock As Boolean = False
        Dim canDockWi As Boolean = False
        Dim canCreateTmp As Boolean = False
        Dim canAddLink As Boolean
        Dim forbidSaveAs As Boolean = False
        isCasePg = m_oActBook IsNot Nothing AndAlso m_oActBook.BookType = CESEnum_BookType.BkCase
        Try
            If isCasePg Then
                Dim wBook As XlCaseBook = m_oActBook
                ' The purview check runs only for saved books whose BannerId is not negative. When
                ' it is skipped, hasDock and canDockWi stay False, which leaves FillPrevPage and
                ' FillNextPage disabled.
                ckReadDock = Not wBook.IsNew
                If ckReadDock AndAlso Not (wBook.BannerId < 0) Then
                    m_oFenvaVexOperator.CasePurview(wBook.BannerId, hasDock, canDockWi)
                End If
                ' Editable book with a work item: its task must exist, and a missing task raises
                ' an error that the Catch below reports.
                If Not wBook.IsReadonly AndAlso wBook.WiId <> "" Then
                    '添加表单页到工作项对话框
                    oRepo.ConnectLocal(wBook.Conn, "")
                    Dim wfTask As cWfTask = oRepo.GetOneTask(wBook.WftId, False)
                    If wfTask Is Nothing Then
                        Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
                    End If
                    ' Temporary save needs a task that is not CoWoSelfFinish, does not set
                    ' NoTempSave, and a work item that is not read-only. Returning additionally
                    ' needs a book that is neither new nor first and a task with CanReturn, so a
                    ' first-step book never offers Untread.
                    canSave = wfTask.Flag <> CESEnum_wftaskCoManner.CoWoSelfFinish AndAlso Not wfTask.NoTempSave AndAlso Not wBook.WiIsReadOnly
                    canUntread = Not (wBook.IsNew OrElse wBook.IsFirst OrElse Not wfTask.CanReturn) AndAlso Not wBook.WiIsReadOnly
                    ' An empty caption later disables CaseSave, because its state is Not
                    ' IsNullOrEmpty(saveTL).
                    saveTL = wfTask.SaveCaption
                    '初始化标记工作项需要打印读取权限
                    wBook.PrtEnabled = wfTask.PrtEnabled
                Else
                    '有工作项的生成工单，设置打印读取权限
                    Dim wfRepo As New cWorkflowRepo()
                    ' Read-only book, or no work item. A known WftId reads that task locally.
                    ' Otherwise the last completed task for RcId is fetched and its id is stored
                    ' in WftId, so later calls take the local path.
                    Dim wfTask As cWfTask
                    If wBook.WftId <> 0 Then
                        wfRepo.ConnectLocal(wBook.Conn, "")
                        wfTask = wfRepo.GetOneTask(wBook.WftId, False)
                    Else
                        wfRepo.Connect(g_newConnState, "", "")
                        wfTask = wfRepo.GetLastCompleteTask(wBook.RcId)
                        If wfTask IsNot Nothing Then wBook.WftId = wfTask.TId
                        ' The formulas 运算规则 and the quick buttons offer are those of the task now known.
                        If wfTask IsNot Nothing Then wBook.InitForRule()
                    End If
                    ' Covers repository errors from either lookup branch.
                    If wfRepo.ErrNumber <> 0 Then Throw New Exception(wfRepo.ErrDescription)
                    If wfTask IsNot Nothing Then
                        Dim tmpRepo As New cTmpRepo()
                        tmpRepo.Connect(g_newConnState, "", "")
                        Dim tmp As cTmp = tmpRepo.GetOne_Local(wBook.RtId, wBook.Conn)
                        ' Works out to: printing is blocked only when the template uses workflow
                        ' print rights and the task lacks PrtReadEnabled. For example,
                        ' UseWfPrintRead True with PrtReadEnabled False gives False. When no task
                        ' is found, PrtEnabled keeps its earlier value.
                        wBook.PrtEnabled = Not (tmp.Prop.UseWfPrintRead AndAlso (Not wfTask.PrtReadEnabled OrElse Not tmp.Prop.UseWfPrintRead))
                    End If
                End If
                '应用规则、插入/删除行列
                appRule = wBook.HasRule_manualApp()

                ' Builds "ids|names|types" for rules offered on the menu, e.g. rules 3 and 7 named
                ' A and B of types 1 and 2 give "3,7|A,B|1,2". Only rules whose Op list holds
                ' ChgDtRow or ChgValue and that have AppMenu set are included, of those 运算规则 offers
                ' (run by hand at the form's task, not 停用).
                Dim rCutId As New StringBuilder
                Dim rCutName As New StringBuilder
                Dim rCutType As New StringBuilder
                Dim i As Integer
                For i = 0 To wBook.AllRules.Count - 1
                    Dim xRule As cRuleBase = wBook.AllRules(i)
                    If (PubFunc.ItemExists(CesRuleOp.ChgDtRow, xRule.Op, ",") OrElse PubFunc.ItemExists(CesRuleOp.ChgValue, xRule.Op, ",")) Then
                        If xRule.AppMenu AndAlso (wBook.RuleQrys.Contains(xRule) OrElse wBook.RuleUpdsManualExec.Contains(xRule)) Then
                            ' Each entry gets a leading comma, which Substring(1) strips below.
                            rCutId.Append("," & xRule.RuleId)
                            rCutName.Append("," & xRule.RuleName)
                            rCutType.Append("," & xRule.RuleType)
                        End If
                    End If
                Next
                If rCutId.Length > 0 AndAlso rCutName.Length > 0 Then
                    ' An empty string clears the rule shortcuts on the menu.
                    g_oOperator.createRuleCut(rCutId.ToString().Substring(1) & "|" & rCutName.ToString().Substring(1) & "|" & rCutType.ToString().Substring(1))
                Else
                    g_oOperator.createRuleCut("")
                End If


                ''''检查是否有读写权限，合并跟写权限一致
                canCreateTmp = wBook.Create

                'GrpId栏添加操作者组
                If wBook.OpGrps IsNot Nothing AndAlso wBook.OpGrps.Count > 0 Then
                    ' Builds "ids|names" from the operator groups, e.g. groups 4 and 9 named X and
                    ' Y give "4,9|X,Y". With no groups the shortcut is cleared.
                    Dim cutId As String = ""
                    Dim cutName As String = ""
                    For Each grp As cTmpOpGroup In wBook.OpGrps
                        cutId &= "," & grp.OpGroupId.ToString()
                        cutName &= "," & grp.OpGroupName
                    Next
                    Dim cut As String = cutId.Substring(1) & "|" & cutName.Substring(1)
                    g_oOperator.createGrpCut(cut)
                Else
                    g_oOperator.createGrpCut("")
                End If
                '菜单打印是否可用
                canPrt = wBook.CanPrint AndAlso wBook.PrtEnabled
                If canPrt AndAlso (wBook.IsNew OrElse wBook.IsFirst) Then canPrt = Not wBook.TmpProp.NoSaveNoPrint
                ' Save As is offered for read-only books and for books with no task id.
                canSaveAs = wBook.IsReadonly OrElse wBook.WftId = 0
                ' AndAlso binds tighter than OrElse, so this reads (QryOnly And QrySaveLocal And
                ' SaveLocal) Or (Not QryOnly And SaveLocal). A query-only book therefore also
                ' needs QrySaveLocal.
                canSaveL = wBook.QryOnly AndAlso wBook.TmpProp.QrySaveLocal AndAlso wBook.SaveLocal OrElse Not wBook.QryOnly AndAlso wBook.SaveLocal
                '生成工单不可编辑，工作项可编辑（在不可保存工作项独立计算），只读或保存后，可编辑
                If wBook.IsReadonly AndAlso Not wBook.QryOnly Then
                    ' Only read-only, non-query books can be reopened: Redo when a work item
                    ' exists, Edit otherwise.
                    If wBook.WiId <> "" Then
                        canRedo = wBook.CanRedo
                    Else
                        canUpd = wBook.CanUpd
                    End If
                End If

                '源文件库
                Dim dmRepo As New DmRepository(g_newConnState, "")
                ' SrcFileAdd is enabled only when a repository exists and the book is a case book.
                canAddLink = dmRepo.HasRepository()
                If dmRepo.ErrNumber <> 0 Then Err.Raise(dmRepo.ErrNumber, , dmRepo.ErrDescription)
                canUnprotect = wBook.CanUnprotect
                forbidSaveAs = wBook.TmpProp.ForbiddenCopyNew
            Else
                ' Non-case books allow Save As unless they are template books, and get no rule or
                ' group shortcuts and no Copy New.
                canSaveAs = bkType <> CESEnum_BookType.BkTmp
                g_oOperator.createRuleCut("")
                g_oOperator.createGrpCut("")
                g_oOperator.CustomUIMenuState(CESEnum_MenuPara.CaseCopyNew, False)
            End If
        Catch ex As Exception
            ' Errors are reported here; the state pushes below still run.
            Call EchoError(ex, -1, "", 0)
        End Try
        ' Items that depend on the selected cell are forced off here and re-enabled per cell by
        ' SelectionChange.
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillPrevPage, hasDock)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillNextPage, canDockWi)
        g_oOperator.CustomUIMenuStateWithLable(CESEnum_MenuPara.CaseSave, Not String.IsNullOrEmpty(saveTL), saveTL)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.ApplyRule, appRule)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillTempSave, canSave)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillUntreadWI, canUntread)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillInsRow, False)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillDelRow, False)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillInsColumn, False)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillDelColumn, False)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillMerge, False)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillUnMerge, False)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillLink, False)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillPicture, False)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillDate, False)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillPopup, False)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillLinkSaveAs, False)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillPrint, canPrt)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.CaseSaveAs, canSaveAs)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.SrcFileAdd, bkType = CESEnum_BookType.BkCase AndAlso canAddLink)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.SaveLocal, canSaveL)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.CaseEdit, canUpd)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.CaseRedo, canRedo)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.CaseCopyNew, bkType = CESEnum_BookType.BkCase AndAlso canCreateTmp AndAlso Not forbidSaveAs)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.Unprotect, canUnprotect)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.AttachAction, bkType = CESEnum_BookType.BkTmp)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.AllActions, bkType = CESEnum_BookType.BkTmp)
        ' Must run after the menu states so the operator receives this book's paste and formula
        ' settings.
        InitOperatorBookProp(bkType)
    End Sub

    '初始化操作者本册的属性
    Private Sub InitOperatorBookProp(bkType As CESEnum_BookType)
        ' Defaults for non-case books: paste allowed, every other restriction off.
        Dim paste As Boolean = True
        Dim pasteVOnly As Boolean = False
        Dim lockFmu As Boolean = False
        Dim pasteRmvUnit As Boolean = False
        If bkType = CESEnum_BookType.BkCase Then
            Dim wBook As XlCaseBook = m_oActBook
            paste = Not wBook.TmpProp.NoPaste
            pasteVOnly = wBook.TmpProp.PasteVOnly
            lockFmu = wBook.TmpProp.LockFormula
            ' The fourth flag passed to bookProp is taken from PasteKeepFormula.
            pasteRmvUnit = wBook.TmpProp.PasteKeepFormula
        End If
        g_oOperator.bookProp(bkType, paste, pasteVOnly, lockFmu, pasteRmvUnit)
    End Sub

    Private Sub SelectionChangedOnOpen()
        ' Passes opened=True so SelectionChange skips the action message and the automatic input
        ' pop-ups.
        Me.SelectionChanged(g_oOperator.ActiveCell, True)
    End Sub

    Private Sub SelectionChanged(rng As Object, opened As Boolean)
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
        ' GetRangeProp supplies r1, c1, r2, c2 and the locked flag in that order; Nothing means
        ' there is no usable range and nothing is updated.
        Dim rngInfo = g_oOperator.GetRangeProp(rng)
        If rngInfo Is Nothing Then
            Exit Sub
        End If
        Dim r1 As Integer = CInt(rngInfo(0))
        Dim c1 As Integer = CInt(rngInfo(1))
        Dim r2 As Integer = CInt(rngInfo(2))
        Dim c2 As Integer = CInt(rngInfo(3))
        Dim locked As Boolean = CBool(rngInfo(4))
        SelectionChange(g_oOperator.activeSheetId, r1, c1, r2, c2, locked, opened)
    End Sub

    ''' <summary>
    ''' Only the top-left cell is checked, since r1 and c1 are passed as both corners. A visible
    ''' picture field shows its picture, and any error is swallowed.
    ''' </summary>
    Public Sub SheetBeforeDoubleClick(sheetId As Integer, r1 As Integer, c1 As Integer, _
                                      r2 As Integer, c2 As Integer)
        Try
            If m_oActBook Is Nothing Then Return
            If m_oActBook.BookType <> CESEnum_BookType.BkCase Then Return
            Dim wBook As XlCaseBook = m_oActBook
            Dim fld As XlField = Nothing
            Dim tab As XlTable = Nothing
            Dim stl As CESEnum_TabStyle
            Dim ok = wBook.CheckCellInFld(sheetId, r1, c1, r1, c1, fld, stl, tab)
            If Not ok Then Exit Sub
            If fld.isHidden Then Exit Sub
            If fld.CtlType = CESxlEnum_ctlType.ctlHidden Then Exit Sub
            If fld.BaseType = CESEnum_BaseType.Pic Then
                ShowPic()
            End If

        Catch ex As Exception
        End Try
    End Sub


    Public Sub SelectionChange(ByVal sheetId As Integer, ByVal r1 As Integer, _
                               ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, _
                               ByVal locked As Boolean, opened As Boolean)
        Dim expDown, expRight, finger, canInput, hasUnMerge, hasAdj As Boolean
        Dim style As CESEnum_TabStyle
        Try
            If m_oActBook Is Nothing Then Exit Sub
            ' Relies on enum order: any book type up to BkTmp is ignored.
            If m_oActBook.BookType <= CESEnum_BookType.BkTmp Then Exit Sub
            ' Raised before any field lookup, so listeners hear of every case-book selection, even
            ' one outside a field.
            RaiseEvent ActCellChange(sheetId, opened)
            Dim wBook As XlCaseBook = m_oActBook
            Dim ctlType As CESxlEnum_ctlType = -1
            Dim fld As XlField = Nothing
            Dim tab As XlTable = Nothing
            Dim baseType As CESEnum_BaseType
            Dim tabInCell, isLink, isPic As Boolean
            ' Fills fld, style, tab, hasAdj and hasUnMerge; the active table and field are cleared
            ' when the range is outside any field.
            tabInCell = wBook.CheckCellInFld(sheetId, r1, c1, r2, c2, fld, style, tab, hasAdj, hasUnMerge)
            If tabInCell Then
                wBook.ActT = tab
                wBook.ActF = fld
            Else
                wBook.ActT = Nothing
                wBook.ActF = Nothing
            End If
            If tabInCell Then
                ' The actions message appears only on a real selection, not on open, and only for
                ' fields that have template actions.
                If wBook.TmpActions.ContainsKey(wBook.ActF.fldId) AndAlso Not opened Then
                    g_oXlMain.Invoke(AddressOf FillActionsMsg, Nothing, True)
                End If
                ctlType = fld.CtlType
                '创建时间,编表时间,登记时间
                If (fld.StdType = CESEnum_StdType.CreateTime OrElse fld.StdType = CESEnum_StdType.ModTime OrElse fld.StdType = CESEnum_StdType.SavTime OrElse fld.StdType = CESEnum_StdType.RegTime) AndAlso Not fld.StdMia _
                    OrElse ctlType = CESxlEnum_ctlType.ctlMultiTreeAll OrElse ctlType = CESxlEnum_ctlType.ctlReadOnly OrElse ctlType = CESxlEnum_ctlType.ctlPicture _
                    OrElse ctlType = CESxlEnum_ctlType.ctlHidden OrElse g_oHome.UseFingerPrint AndAlso fld.InputFingerPrint Then
                    wBook.ActV = g_oOperator.value2
                End If
                ' The plain And evaluates the value test even for non-link fields; hasLink then
                ' confirms that a link is really present.
                isLink = fld.BaseType = CESEnum_BaseType.Link And Not CStr(g_oOperator.value2) = ""
                If isLink Then isLink = g_oOperator.hasLink
                isPic = fld.BaseType = CESEnum_BaseType.Pic And Not CStr(g_oOperator.value2) = ""

                finger = (fld.BaseType = CESEnum_BaseType.FingerPrint)
            End If
            ' Outside a field isLink and isPic stay False, so the link and picture items hide there too.
            g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillLinkSaveAs, isLink)
            g_oOperator.CustomUIMenuState(CESEnum_MenuPara.ShowPic, isPic)
            ' Outside a field isPic is False, so the short-circuit keeps fld.isLock from being
            ' read on Nothing.
            g_oOperator.CustomUIMenuState(CESEnum_MenuPara.DeletePic, isPic AndAlso Not wBook.IsReadonly AndAlso Not fld.isLock)

            ' Read-only books and read-only work items stop here, so the input items keep the off
            ' state DealMenu gave them; the Finally block still refreshes the toolbar.
            If wBook.IsReadonly Then
                Return
            End If

            If wBook.WiIsReadOnly Then
                Return
            End If

            If tabInCell Then
                ctlType = fld.CtlType
                ' The plain Or checks the hidden field, the locked field and the locked cell
                ' alike; any one of them blocks input.
                canInput = Not (fld.isHidden Or fld.isLock Or locked)
                If (canInput) Then
                    baseType = fld.BaseType
                End If
                style = tab.Style
                expDown = tab.ExtDownward
                expRight = tab.ExtRightward

            End If


            ' Outside a field ctlType stays -1, so each AndAlso stops before fld, which is Nothing
            ' there.
            g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillDate, ctlType = CESxlEnum_ctlType.ctlTimePop AndAlso fld.ShowFillDate)
            Dim canFillPic As Boolean = ctlType = CESxlEnum_ctlType.ctlPicture AndAlso Not AppInstance.Host = CESEnum_AppHost.AppHostMobile
            ' Picture fill is never offered on the mobile host. A 2D-barcode picture needs its
            ' first standard entry set to Auto, and a signature picture is never filled by hand.
            If canFillPic AndAlso fld.is2dBarcode Then
                canFillPic = fld.m_oFldStdList.Count > 0
                If canFillPic Then canFillPic = fld.m_oFldStdList(0).UseTypeOf2dBarcode = CesEnum_UseTypeOf2dBarcode.Auto
            ElseIf canFillPic AndAlso fld.isSignature Then
                canFillPic = False
            End If
            g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillPicture, canFillPic)
            g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillLink, ctlType = CESxlEnum_ctlType.ctlAddLink)
            ' The popup item covers every control type from ctlTreeFrom through ctlMultiTreeAll in
            ' enum order.
            g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillPopup, ctlType >= CESxlEnum_ctlType.ctlTreeFrom AndAlso ctlType <= CESxlEnum_ctlType.ctlMultiTreeAll)
            ' Row items need input, a vertical or two-way table and downward extension; deleting
            ' also needs CanDeleteDetails. The column items mirror this horizontally.
            g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillInsRow, canInput AndAlso (style = CESEnum_TabStyle.ExtVert OrElse style = CESEnum_TabStyle.ExtBoth) AndAlso expDown)
            g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillDelRow, canInput AndAlso (style = CESEnum_TabStyle.ExtVert OrElse style = CESEnum_TabStyle.ExtBoth) AndAlso (expDown AndAlso wBook.CanDeleteDetails))
            g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillInsColumn, canInput AndAlso (style = CESEnum_TabStyle.ExtHoriz OrElse style = CESEnum_TabStyle.ExtBoth) AndAlso expRight)
            g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillDelColumn, canInput AndAlso (style = CESEnum_TabStyle.ExtHoriz OrElse style = CESEnum_TabStyle.ExtBoth) AndAlso (expRight AndAlso wBook.CanDeleteDetails))
            ' Merge and unmerge both follow the single hasUnMerge flag from the field check.
            g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillMerge, hasUnMerge)
            g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillUnMerge, hasUnMerge)
            g_oOperator.CustomUIMenuState(CESEnum_MenuPara.GatherFingerprint, finger)

            ' Only the first matching branch runs, so fingerprint input outranks the date popup,
            ' which outranks the tree, popup and standard-list pickers.
            If canInput And Not opened Then '选择单元格时,自动更新工作空间值
                If g_oHome.UseFingerPrint AndAlso fld.InputFingerPrint Then
                    ValueFromFingerCheck(r1, c1)
                ElseIf ctlType = CESxlEnum_ctlType.ctlTimePop AndAlso g_oUserOpt.UseDateObj AndAlso Not fld.HasDD AndAlso fld.DateAutoPopup Then
                    CasePopDate_()
                ElseIf ctlType >= CESxlEnum_ctlType.ctlTreeFrom AndAlso ctlType <= CESxlEnum_ctlType.ctlMultiTreeAll Then
                    CasePopStd_("", True)
                ElseIf ctlType = CESxlEnum_ctlType.ctlPopBox Then
                    CasePopStd_("", False)
                ElseIf ctlType = CESxlEnum_ctlType.ctlHierarchy Then '域分级控件
                    CasePopStd_("", False)
                ElseIf ctlType = CESxlEnum_ctlType.ctlFldstd Then '标准要素分级控件
                    CasePopStd_(fld.stdName, False)
                ElseIf fld.BaseType = CESEnum_BaseType.FingerPrint Then
                    ' Gathers a fingerprint only when the cell is empty or still shows its fill
                    ' prompt.
                    If CStr(g_oOperator.value2) <> "" AndAlso CStr(g_oOperator.value2) <> g_oOperator.ActiveCellFillPrompt() Then Return
                    GatherFpTmp()
                ElseIf fld.IsMulti Then
                    ' The file manager and the link dialog open on their own only for empty or
                    ' prompt-showing cells, and only when UsePicObj is on.
                    If String.IsNullOrEmpty(CType(g_oOperator.ActiveCell, Object).Value) OrElse CType(g_oOperator.ActiveCell, Object).Value = g_oOperator.ActiveCellFillPrompt() Then
                        If g_oUserOpt.UsePicObj Then
                            CaseMultiFile(isAdd:=True, editable:=True)
                        End If
                    End If
                ElseIf ctlType = CESxlEnum_ctlType.ctlAddLink Then
                    If String.IsNullOrEmpty(CType(g_oOperator.ActiveCell, Object).Value) OrElse CType(g_oOperator.ActiveCell, Object).Value = g_oOperator.ActiveCellFillPrompt() Then
                        If g_oUserOpt.UsePicObj Then
                            CaseAddLink_()
                        End If
                    End If
                ElseIf (ctlType = CESxlEnum_ctlType.ctlPicture AndAlso Not fld.is2dBarcode AndAlso Not fld.isSignature) OrElse _
                       (fld.is2dBarcode AndAlso fld.m_oFldStdList.Count > 0 AndAlso fld.m_oFldStdList(0).UseTypeOf2dBarcode = CesEnum_UseTypeOf2dBarcode.Auto AndAlso Not fld.m_oFldStdList(0).BarcodeMia) Then
                    If Not g_oOperator.ActiveCellHasPic() AndAlso g_oUserOpt.UsePicObj Then
                        CaseAddPic_()
                    End If
                End If
            End If

        Catch ex As Exception
            EchoError(ex, -1516, "SelectionChange", AppInstance.ExcelAppHwnd)
        Finally
            ' Runs even after the early Returns, so the toolbar and the link and picture controls
            ' are refreshed for every case-book selection.
            If m_oActBook IsNot Nothing AndAlso m_oActBook.BookType = CESEnum_BookType.BkCase Then
                g_oOperator.invalidateToolBar()
                g_oOperator.invalidateControl(CESEnum_MenuPara.FillLinkSaveAs)
                g_oOperator.invalidateControl(CESEnum_MenuPara.ShowPic)
                g_oOperator.invalidateControl(CESEnum_MenuPara.DeletePic)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 文件管理
    ''' </summary>
    Private Sub CaseMultiFile(Optional isAdd As Boolean = False, Optional editable As Boolean = False)
        ' Reuses the book's link path. When there is none, a fresh archive path is made in the
        ' book's folder from the current tick count, e.g. ticks 638000000000000000 give
        ' "<folder>\638000000000000000.zip".
        Dim oBook As XlCaseBook = m_oActBook
        Dim _relativePath As Object = oBook.GetLinkPath
        Dim _srcName As String = ""
        Dim xRunForm As New EsXlUI.frmRun_PopFiles
        If String.IsNullOrEmpty(_relativePath) Then
            _relativePath = Path.GetDirectoryName(m_oActBook.FullName) & "\" & DateTime.Now.Ticks.ToString & ".zip"
        End If
        ' A new form is built on each call, so the handler is attached only to this dialog.
        AddHandler xRunForm.FileSelected, AddressOf RaiseSrcfile
        If xRunForm.ShowAndReturn(_relativePath, _srcName, oBook.ActF.FileExt, isAdd, editable, oBook.ActF.FileSizeLimit, oBook.ActF.AutoCompress) = System.Windows.Forms.DialogResult.OK Then
            ' After OK, a non-empty path is linked to the active field and the book is auto-saved.
            ' An empty path removes the cell's links and clears its value.
            If Not String.IsNullOrEmpty(_relativePath) Then
                oBook.AddLink(_relativePath, 0, 0, 0, "", _srcName)
                AutoSaveAfterFill()
            Else
                Dim sId As Integer = g_oOperator.activeSheetId
                Dim row As Integer = g_oOperator.activeRow
                Dim col As Integer = g_oOperator.activeColumn
                g_oOperator.deleteLinks(sId, row, row, col, col)
                g_oOperator.setValue2(sId, row, col, "")
            End If
        End If
    End Sub


#End Region

End Class
