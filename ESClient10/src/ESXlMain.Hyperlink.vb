' Handles cell events for case workbooks in the Excel client: following a field's link, reacting
' to sheet edits and right-clicks, and running scheduled time queries. SheetFollowHyperlink finds
' the field under a cell and, by its base type and link type, opens a file, shows an image, builds
' a web URL, opens a network-disk path, or opens or creates a linked case seeded with values from
' other fields of the same cell position. The scheduling part shares m_oExecTimeBySort, a sorted
' list keyed by execution time whose values are treated as comma-separated book file names, and
' one native timer id in m_iTimerID. RaiseOnTime and RemoveOnTime keep that list and arm or kill
' the timer through SetTime and RemoveTimer, and ExecTimeQry takes out the entries that are due
' and runs them.
Imports ESBasic
Imports ESBasic.Logger
Imports ESBasic.ObjectManagement
Imports ESBasic.Helpers
Imports ESBasic.Widgets
Imports ESCommonClass
Imports ESCommonClient
Imports CASCommonClient
Imports ESWebCommon
Imports CLDBCommon
Imports System.IO
Imports System.Runtime.InteropServices
Imports ESClient10.ModESClient

Partial Public Class ESXlMain

    ''' <summary>
    ''' Works only on case books: it unprotects the book and suspends refresh around the book's own
    ''' ValueFromFingerCheck, with m_bShowDialog raised meanwhile. An error jumps to l1, which
    ''' reports it and resumes at l0, so re-protection and refresh restoration run after both
    ''' success and failure.
    ''' </summary>
    Private Sub ValueFromFingerCheck(ByVal r As Int32, ByVal c As Int32)
        If m_oActBook Is Nothing Then Exit Sub
        If m_oActBook.BookType <> CESEnum_BookType.BkCase Then
            Exit Sub
        End If
        On Error GoTo l1
        Dim oBook As XlCaseBook = m_oActBook
        oBook.DisableRefresh()
        oBook.UnProtectBook(False)
        m_bShowDialog = True

        oBook.ValueFromFingerCheck(r, c)
' Shared cleanup for both paths; Resume Next keeps a failing ProtectBook from skipping the refresh
' restore and the m_bShowDialog reset.
l0:

        On Error Resume Next
        If Not oBook Is Nothing Then oBook.ProtectBook(0)
        If Not oBook Is Nothing Then
            oBook.EnableRefresh()
        Else
            ' Reached only when the error struck before oBook was assigned, such as the cast from
            ' m_oActBook failing, so the global screen refresh is restored instead.
            g_oOperator.screenRefresh(True)
        End If
        m_bShowDialog = False
        Exit Sub
l1:
        EchoError(ExcelAppHwnd, Err.Number, Err.Description, "FingerChecked", True, False)
        Resume l0

    End Sub

    '''<summary>
    ''' 聚焦单元格的视图
    '''</summary>
    Public Sub SheetFollowHyperlink(ByVal sheetId As Int32, ByVal r1 As Int32, ByVal c1 As Int32, _
    Optional ByVal closeAfterOpenLink As Boolean = False)
        ' Only case books carry fields with link definitions.
        If m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
        Dim aryLinkPara() As String
        Dim ary() As String, aryTmp() As String
        Dim aryProp(,) As Object
        Dim sTmp As String
        Dim sLinkPara As String
        Dim bShow As Boolean, bHasNext As Boolean
        Dim idx As Int32, iFldId As Int32
        Dim iTableStyle As CESEnum_TabStyle
        Dim oFld As XlField, oNewField As XlField
        Dim oTable As XlTable = Nothing
        Dim vValue As Object
        Dim bSearch As Boolean
        Dim oFldLink As ESRtFldLink
        Dim bIsCancel As Boolean, bIsClosed As Boolean
        Dim oFldList As List(Of XlField) = Nothing
        Dim oRecord As CLDBCommon.IESRecordset
        Dim index As Int32, sQryVal As String
        Dim sBoxName As String, sWiBoxName As String
        Try
            Dim oBook As XlCaseBook = m_oActBook
            Dim iCtlId1 As Int32
            Dim bIsLocked As Boolean = False
            Dim bIsPreLocked As Boolean = False
            ' Resolves the single cell (r1, c1) to its field, table style and table; False means
            ' the cell lies in no field and the click is ignored.
            bSearch = oBook.CheckCellInFld(sheetId, r1, c1, r1, c1, oFld, iTableStyle, oTable, bIsCancel, bIsClosed, oFldList)
            If bSearch = False Then Exit Sub

            ' Hidden fields skip the link but still go through L0, so closeAfterOpenLink is
            ' honoured for them.
            If oFld.isHidden Then
                GoTo L0
            End If
            If oFld.CtlType = CESxlEnum_ctlType.ctlHidden Then
                GoTo L0
            End If
            ' Multi-file fields open the file list, editable only if neither book nor workflow
            ' item is read-only and the field is not locked or hidden. A single file opens the
            ' path from GetLinkPath: .ai files, and .dwg under WPS, through the shell association
            ' via Process.Start, anything else through shellDoc.
            If oFld.BaseType = CESEnum_BaseType.Cbt_File Then
                Dim sFullPath As String = oBook.GetLinkPath()
                If oFld.IsMulti Then
                    CaseMultiFile(False, Not oBook.IsReadonly AndAlso Not oBook.WiIsReadOnly AndAlso Not oFld.isLock AndAlso Not oFld.isHidden)
                Else
                    If sFullPath = "" Then
                        GoTo L0
                    Else
                        If Path.GetExtension(sFullPath).ToLower = ".ai" OrElse (g_bIsWps AndAlso Path.GetExtension(sFullPath).ToLower = ".dwg") Then
                            System.Diagnostics.Process.Start(sFullPath)
                        Else
                            g_oOperator.shellDoc(sFullPath)
                        End If
                    End If
                End If
            Else
                ' Image fields show the picture and then still fall through to the link handling
                ' below.
                If oFld.BaseType = CESEnum_BaseType.Cbt_Image Then
                    ShowPic()
                End If
                If oFld.LinkType = Enum_LinkType.Lt_None Then
                    GoTo L0
                End If
                ' The target case template is chosen at click time: the rule procedure is run with
                ' replacement variables taken from this cell, and the first non-empty value in
                ' column 0 of its result is the key into m_oFldLinks.
                If oFld.LinkType = Enum_LinkType.Lt_Specification_QryRt Then
                    Dim sProcCode = oFld.OpCondSpecLinkRt
                    bIsLocked = False
                    Dim strGroupByRepVar As String = oBook.RuleAgent.getRepVar(sProcCode)
                    Dim rngInc As XlRng
                    ' This flag only goes to Rule_GetRepVar; it is reset before the parameter
                    ' loop.
                    If oTable.Style <> CESEnum_TabStyle.TbHz Then
                        bIsLocked = True
                    End If
                    rngInc = New XlRng
                    rngInc.sheetIdx = sheetId
                    rngInc.r1 = r1
                    rngInc.r2 = r1
                    rngInc.c1 = c1
                    rngInc.c2 = c1
                    oBook.Rule_GetRepVar(strGroupByRepVar, oTable.TabId, bIsLocked, rngInc, True)
                    oRecord = oBook.RuleAgent.ApplySimple(sProcCode, 0, 1, "", "", "", "", Nothing, True)
                    ' The rule agent reports failure through ErrNumber, so it is raised here to
                    ' reach the Catch block.
                    If oBook.RuleAgent.ErrNumber <> 0 Then
                        Err.Raise(oBook.RuleAgent.ErrNumber, , oBook.RuleAgent.ErrDescription)
                    End If
                    sQryVal = ""
                    If oRecord.eof = False Then
                        ' Stops at the first non-empty value; if every row is empty, or there are
                        ' none, the empty string is used as the lookup key.
                        Do While Not oRecord.eof
                            sQryVal = CStr(oRecord.fields(0, ""))
                            If Not String.IsNullOrEmpty(sQryVal) Then
                                Exit Do
                            End If
                            oRecord.MoveNext()
                        Loop
                    End If
                    oFldLink = oFld.m_oFldLinks.Item(sQryVal)
                    ' No link for this value clears the target and returns directly, bypassing L0,
                    ' so closeAfterOpenLink is not applied.
                    If oFldLink Is Nothing OrElse String.IsNullOrEmpty(oFldLink.LinkRtId) Then
                        oFld.linkRtId = ""
                        oFld.linkRtName = ""
                        Exit Sub
                    End If
                    ' Clearing linkRtSql also makes the check further down reset the cached update
                    ' and create permissions, so nothing cached for the previous template is
                    ' reused.
                    If Not oFldLink.LinkRtId = oFld.linkRtId Then
                        With oFldLink
                            oFld.linkRtId = .LinkRtId
                            oFld.linkRtName = .LinkRtName
                            oFld.linkPara = .LinkPara
                            oFld.linkEditMode = .LinkEditMode
                            oFld.LinkIgnoreFill = .LinkIgnoreFill
                            oFld.linkRtSql = ""
                            oFld.LinkCheckAuth = .CheckAuth
                            oFld.LinkCloseOriCase = .CloseOriCase
                        End With
                    End If
                End If
                aryLinkPara = Split(oFld.linkPara, ",")   'ctlId1=fldId:属性名=rep:VB=XXX,ctlId2=fldId:属性名=rep:VB=XXX
                If Not IsArray(aryLinkPara) Then GoTo L0
                index = UBound(aryLinkPara)

                ' Per parameter column: row 0 the name before '=', row 1 the base type, row 2 the
                ' value read at this cell, rows 3 and 4 flags. Row 5 is not set in this loop and
                ' is read later as the AddInitData key after aryProp has passed through
                ' GetLinkCaseRcId. idx counts filled columns, so skipped items leave it below
                ' index, and -1 means none.
                ReDim aryProp(5, IIf(index < 0, 0, index))
                bIsLocked = False
                idx = -1
                For i As Int32 = 0 To index
                    If aryLinkPara(i) = "" Then Continue For
                    aryTmp = Split(aryLinkPara(i), ":")  'ctlId1=fldId:属性名=rep:VB=xxx
                    ary = Split(aryTmp(0), "=")     'ctlId1=fldId
                    ' The number after '=' is the field id looked up; items whose field is not
                    ' found are skipped.
                    iCtlId1 = CInt(ary(1))
                    oNewField = oBook.XlTables.GetFld(iCtlId1)
                    If oNewField Is Nothing Then Continue For
                    ' oTable now follows the parameter field, so after the loop it holds the last
                    ' parameter's table.
                    oTable = oNewField.Parent
                    idx = idx + 1
                    aryProp(0, idx) = ary(0)
                    aryProp(1, idx) = oNewField.BaseType

                    vValue = oBook.GetVal(oNewField, oTable.Style, r1, c1)
                    oBook.Xl_getV(vValue, oNewField.BaseType, True, True, 0, "")
                    aryProp(2, idx) = vValue
                    ' Flags come from the second and third ':' parts, e.g. "5=12:1:0" gives name
                    ' "5", field 12, flags 1 and 0. Without them they depend on linkEditMode:
                    ' below 2 gives 1,0; 4 gives 1,1; any other gives 0,1.
                    If UBound(aryTmp) > 0 Then
                        aryProp(3, idx) = aryTmp(1)
                        aryProp(4, idx) = aryTmp(2)
                    Else
                        If oFld.linkEditMode < 2 Then
                            aryProp(3, idx) = 1
                            aryProp(4, idx) = 0
                        ElseIf oFld.linkEditMode = 4 Then
                            aryProp(3, idx) = 1
                            aryProp(4, idx) = 1
                        Else
                            aryProp(3, idx) = 0
                            aryProp(4, idx) = 1
                        End If
                    End If
                Next
                If oFld.LinkType = Enum_LinkType.Lt_Web Then
                    sTmp = oFld.linkUrl
                    ' Each {n} is replaced by the value of field n at this cell, always working on
                    ' the first '{' and first '}'; e.g. "host/{12}/x" with field 12 holding "A7"
                    ' becomes "host/A7/x".
                    If sTmp.Contains("{") Then
                        Do
                            iCtlId1 = sTmp.IndexOf("{")
                            If iCtlId1 = -1 Then Exit Do
                            iFldId = sTmp.IndexOf("}")
                            sLinkPara = sTmp.Substring(iCtlId1, iFldId - iCtlId1 + 1)
                            sLinkPara = sLinkPara.Substring(1, sLinkPara.Length - 2)
                            oNewField = oBook.XlTables.GetFld(Integer.Parse(sLinkPara))
                            vValue = oBook.GetVal(oNewField, oNewField.Parent.Style, r1, c1)
                            oBook.Xl_getV(vValue, oNewField.BaseType, True, True, 0, "")
                            sTmp = sTmp.Substring(0, iCtlId1) & vValue & sTmp.Substring(iFldId + 1)
                        Loop
                    End If
                    If String.IsNullOrEmpty(sTmp) Then
                        GoTo L0
                    End If
                    ' The collected parameters are appended as a query string, name=value pairs
                    ' joined by '&'.
                    If idx >= 0 Then
                        sQryVal = ""
                        For j As Int32 = 0 To idx
                            If Not String.IsNullOrEmpty(aryProp(0, j)) Then
                                AppItemToList(aryProp(0, j) & "=" & aryProp(2, j), sQryVal, "&", False)
                            End If

                        Next

                        If Not String.IsNullOrEmpty(sQryVal) Then
                            sTmp += "?" & sQryVal
                        End If
                    End If

                    If Not sTmp.ToLower.StartsWith("http") AndAlso Not sTmp.ToLower.StartsWith("ftp") AndAlso Not sTmp.ToLower.StartsWith("file") Then
                        sTmp = "http://" + sTmp
                    End If
                    System.Diagnostics.Process.Start(sTmp)
                ElseIf oFld.LinkType = Enum_LinkType.Lt_NFS Then
                    If Not m_oFenvaVexOperator.HasNFS Then
                        EchoMsgInExcel(LoadResString("59455", "您没有访问网络硬盘的权限"), MessageBoxIcon.Error)
                        GoTo L0
                    End If
                    sTmp = oFld.linkUrl
                    If idx >= 0 Then
                        For j As Int32 = 0 To idx
                            sTmp = sTmp & aryProp(0, j) & aryProp(2, j)
                        Next
                    End If
                    NFS_OpenDisk("", "", sTmp)
                Else
                    ' An empty linkRtSql marks a template not yet resolved; -1 marks both
                    ' permission caches unknown so they are fetched lazily below.
                    If Len(oFld.linkRtSql) = 0 Then
                        oFld.linkRtAciU = -1
                        oFld.linkRtAciC = -1

                    End If
                    sLinkPara = ""
                    bShow = False
                    sBoxName = ""
                    sTmp = oFld.linkRtSql
                    ' Given the cached SQL and the parameters, this fills sLinkPara, which is
                    ' later passed to OpenCase and OpenLock as the case to open, along with bShow,
                    ' sBoxName, iFldId and bIsLocked; SQL returned in sTmp is cached on the field.
                    If g_oEMnew.GetLinkCaseRcId(sTmp, aryProp, idx, oFld.linkRtId, sLinkPara, bShow, sBoxName, iFldId, bIsLocked, oFld.linkEditMode) = False Then
                        Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
                    End If
                    If Len(sTmp) > 0 Then
                        oFld.linkRtSql = sTmp
                    End If
                    ' Edit modes 0 and 1 need an existing case; other modes go on to the creation
                    ' branch when none is found.
                    If (oFld.linkEditMode < 2) And (Len(sLinkPara) = 0) Then
                        GoTo L0
                    End If

                    If oFld.linkRtAciU = -1 Then
                        oFld.linkRtAciU = IIf(g_oEMnew.GetTmpAcl_withUser(oFld.linkRtId, g_newConnState.loginInfo.userId, Enum_TmpAcl.Update), 1, 0)
                    End If

                    ' bHasNext is reused here as "popup shown or edit mode 0".
                    bHasNext = (bShow Or (oFld.linkEditMode = 0))
                    If (oFld.linkEditMode = 4 AndAlso Len(sLinkPara) > 0) OrElse bHasNext Then
                        bIsPreLocked = True  '追加方式及弹窗存在发起案件的过程，这里设置标志，锁定在弹窗选择后发起案件的时候判断
                    Else
                        ' Otherwise the case opens locked only when the user lacks the update
                        ' right.
                        bIsPreLocked = (oFld.linkRtAciU = 0) '无修改权限则锁定
                    End If

                    If bIsPreLocked = False Then
                        ' Only a locked case opened by a user with the ChgAcl right offers
                        ' unlocking; a successful OpenLock clears bIsLocked.
                        If bIsLocked AndAlso g_oEMnew.GetTmpAcl_withUser(oFld.linkRtId, g_newConnState.loginInfo.userId, Enum_TmpAcl.ChgAcl) Then
                            '有设计权限
                            If EchoQuestionInExcel(LoadResString("R27747", "表单已锁定, 是否解锁并修改？"), MessageBoxButtons.YesNo, _
                             MessageBoxDefaultButton.Button2).Equals(DialogResult.Yes) Then
                                '解锁
                                Dim oRep As New cRepCaseRepo
                                oRep.Connect(g_newConnState, "", "")
                                If oRep.OpenLock(sLinkPara, -1, -1) Then
                                    bIsLocked = False
                                End If
                            End If
                        End If
                    End If
                    ' Any lock, whether implied by mode and rights or actual, makes the case open
                    ' read-only.
                    If bIsPreLocked OrElse bIsLocked Then
                        bIsPreLocked = True
                    End If
                    If sLinkPara <> "" Then
                        m_oCVbaPub.Clear()
                        ' Values are pushed into the opened case only when filling is not ignored
                        ' and the case is not locked, and only for parameters with flag 4 set to 1
                        ' and flag 3 set to 0.
                        If oFld.LinkIgnoreFill = False AndAlso bIsPreLocked = False Then
                            For i As Int32 = 0 To idx
                                If (aryProp(4, i) = 1) And (aryProp(3, i) = 0) Then
                                    AddInitData(CStr(aryProp(5, i)), aryProp(2, i), True)
                                End If
                            Next
                        End If
                        sWiBoxName = ""
                        ' In append mode with a popup, the case's last approval node is looked up;
                        ' finding one lets the case open unlocked at that box.
                        If oFld.linkEditMode = 1 Then
                            '追加： 当前最后一个明细
                            If bShow Then
                                Dim oWiRep As New cWorkItemRepo
                                oWiRep.Connect(g_newConnState, "", "")
                                '获取案件的最后一个审批节点
                                If oWiRep.GetWiId(goUser.Id, sLinkPara, sWiBoxName) = False Then
                                    Throw New Exception(oWiRep.ErrDescription)
                                End If
                            End If
                        End If
                        If sWiBoxName <> "" Then
                            bIsPreLocked = False
                        End If

                        ' The box passed is sWiBoxName for append mode with a popup and sBoxName
                        ' otherwise; the trailing flags are derived from the lock state, the
                        ' update right and whether iFldId equals the current user.
                        OpenCase(sLinkPara, bIsPreLocked, IIf(oFld.linkEditMode = 1 AndAlso bShow, sWiBoxName, sBoxName), oBook.FullName, False, False, Nothing, Not oFld.LinkCheckAuth, False, -1, False, "", True, (Not bShow AndAlso bIsPreLocked AndAlso oFld.linkRtAciU = 1), (bShow AndAlso bIsPreLocked AndAlso Not bIsLocked AndAlso iFldId = goUser.Id), (Not bIsPreLocked), False, False)
                    Else
                        ' With no case found, a new one is created only when the user has the
                        ' create right, cached in linkRtAciC. Every parameter with flag 4 set to 1
                        ' is seeded, whatever LinkIgnoreFill and flag 3 say.
                        If oFld.linkRtAciC = -1 Then
                            oFld.linkRtAciC = IIf(g_oEMnew.GetTmpAcl_withUser(oFld.linkRtId, g_newConnState.loginInfo.userId, Enum_TmpAcl.Create), 1, 0)
                        End If
                        If oFld.linkRtAciC > 0 Then
                            m_oCVbaPub.Clear()
                            For i As Int32 = 0 To idx
                                If aryProp(4, i) = 1 Then
                                    AddInitData(CStr(aryProp(5, i)), aryProp(2, i), True)
                                End If
                            Next

                            '尝试新建案件
                            NewCase(oFld.linkRtId, oFld.linkRtName, False, oBook.FullName, False, False, "", Nothing, -1, True, Nothing)
                        End If
                    End If
                    ' A caller's True is kept; otherwise the result is True only when the case
                    ' opened unlocked and LinkCloseOriCase is set. Example: False passed, not
                    ' pre-locked, LinkCloseOriCase True gives Not(True AndAlso False), which is
                    ' True.
                    closeAfterOpenLink = Not (closeAfterOpenLink = False AndAlso (bIsPreLocked OrElse oFld.LinkCloseOriCase = False))
                End If
            End If
L0:

            ' Reactivates the originating book and calls CaseSave_ on it, with
            ' NeedRestoreWorkBench cleared first.
            If closeAfterOpenLink Then
                oBook.NeedRestoreWorkBench = False

                ActiveBook_(oBook.FullName, "", False)
                g_oOperator.setActivateWorkBook(oBook.FileName)
                CaseSave_(True, True, False, False, False, False)
            End If
            oBook = Nothing
            oFld = Nothing
            oTable = Nothing
        Catch ex As Exception
            ' Any failure in the link path is reported under code -116.
            EchoError(ExcelAppHwnd, -116, ex.Message, "link to", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Cached formulas are restored before the book handles the change, so the book sees the
    ''' restored cells; auto-save then follows the fill.
    ''' </summary>
    Public Sub SheetChange(ByVal sheetId As Int32, ByVal r1 As Int32, ByVal c1 As Int32, ByVal r2 As Int32, ByVal c2 As Int32, ByVal bIsSingleCell As Boolean)
        On Error GoTo L0
        If m_oActBook Is Nothing Then Exit Sub
        If m_oActBook.BookType <> CESEnum_BookType.BkCase Then
            Exit Sub
        End If
        Dim oBook As XlCaseBook = m_oActBook
        If oBook.TmpProp.PasteKeepFormula AndAlso g_oOperator.HasCacheFormulas Then
            g_oOperator.RecoverFormulas(sheetId, r1, c1, r2, c2)
        End If

        oBook.SheetChange(sheetId, r1, c1, r2, c2, bIsSingleCell)
        AutoSaveAfterFill()
        oBook = Nothing
        Exit Sub
L0:
        EchoError(ExcelAppHwnd, Err.Number, Err.Description, "SheetChange", True, False)
    End Sub

    ''' <summary>
    ''' Under WPS, a book marked NoPaste gets its clipboard cleared so the context menu's paste has
    ''' nothing to insert; Cancel is left alone, so the menu still opens.
    ''' </summary>
    Public Sub SheetBeforeRightClick(ByVal Sh As Object, ByVal Target As Microsoft.Office.Interop.Excel.Range, ByRef Cancel As Boolean)
        If g_bIsWps Then   '禁用右键菜单的粘贴，复制可保留
            Dim oCaseBook As XlCaseBook = TryCast(m_oActBook, XlCaseBook)
            If oCaseBook IsNot Nothing AndAlso oCaseBook.TmpProp.NoPaste Then
                CesClipBoard.Clear()
            End If
        End If
    End Sub

    Public Sub ExecTimeQry()
        If m_oExecTimeBySort.Count = 0 Then Exit Sub
        Dim hwnd As Int32 = 0
        hwnd = g_oOperator.MyHwnd
        Dim bDisplayAlerts = False
        Dim bEnableExcel = False
        Dim bEnableEvent = False, bscreenRefresh As Boolean = False
        Dim sActBookName As String = ""
        Try
            ' Nothing runs while a cell is being edited; the due entries stay queued.
            If g_oOperator.InEditMode Then
                Exit Sub
            End If
            Try
                ' Each call returns the previous state, and Finally restores only the states that
                ' were on; if one call throws, the method exits and Finally still runs.
                bEnableExcel = g_oOperator.EnableExcel(False)
                bDisplayAlerts = g_oOperator.DisplayAlerts(False)
                bscreenRefresh = g_oOperator.screenRefresh(False)
                bEnableEvent = g_oOperator.EnableEvent(False)
            Catch ex As Exception
                Exit Sub
            End Try

            Dim sBooks As String = ""

            Dim now As DateTime = DateTime.Now
            Dim bHasNext As Boolean = True
            Dim sFileName As String

            ' Keys are ascending times, so entries are taken from the front while due; e.g. keys
            ' 10:00 and 10:05 with now at 10:02 take only the first.
            Do While bHasNext AndAlso m_oExecTimeBySort.Count > 0

                bHasNext = (DateDiff(DateInterval.Second, CDate(m_oExecTimeBySort.GetKey(0)), now) >= 0)
                If bHasNext Then
                    sFileName = CStr(m_oExecTimeBySort.GetByIndex(0))
                    MergeSet(sBooks, sFileName, ",")
                    m_oExecTimeBySort.RemoveAt(0)
                End If

            Loop
            If Len(sBooks) = 0 Then Exit Sub

            ' The timer that fired is killed once due entries exist.
            RemoveTimer()

            Dim ary() As String = Split(sBooks, ",")
            sActBookName = g_oOperator.ActivateWorkBook
            m_oFenvaVexOperator.SetNewHwndInExcel2013(hwnd)

            Dim oBook As XlCaseBook
            ' Each book must become the active workbook before its own ExecTimeQry runs; books no
            ' longer in m_oBooks or failing to activate are skipped.
            For i As Int32 = 0 To UBound(ary)
                oBook = m_oBooks.Item(ary(i))
                If Not oBook Is Nothing Then
                    If Not g_oOperator.setActivateWorkBook(oBook.FileName) Then
                        Continue For
                    End If
                    oBook.ExecTimeQry(now)
                End If
            Next
            AutoSaveAfterFill()
        Catch ex As Exception
            EchoError(ex, -1, "CesClientEvent.ExecTimeQry", ExcelAppHwnd)
        Finally
            ' Restores the user's active book and the suppressed states, refocuses the window
            ' captured at the start, and clears the Excel 2013 window override.
            If Not String.IsNullOrEmpty(sActBookName) Then g_oOperator.setActivateWorkBook(sActBookName)
            If bDisplayAlerts Then g_oOperator.DisplayAlerts(True)
            If bEnableExcel Then g_oOperator.EnableExcel(True)
            If bEnableEvent Then g_oOperator.EnableEvent(True)
            If bscreenRefresh Then g_oOperator.screenRefresh(True)
            AppInstance.Active(hwnd, 0)
            m_oFenvaVexOperator.SetNewHwndInExcel2013(0)
        End Try
    End Sub

    ''' <summary>
    ''' An execution time earlier than the current front kills the timer so it is re-armed for the
    ''' new time. A later time with a timer already running keeps it, and an empty list always arms
    ''' one.
    ''' </summary>
    Public Sub RaiseOnTime(ByVal execTime As DateTime, ByVal fileName As String)

        Dim bFound As Boolean = False
        If m_oExecTimeBySort.Count > 0 Then
            If DateDiff(DateInterval.Second, CDate(m_oExecTimeBySort.GetKey(0)), execTime) < 0 Then
                RemoveTimer()
            ElseIf Not m_iTimerID = Nothing Then
                bFound = True
            End If
        End If
        ' A file already queued at any time is not added again.
        If Not SortExistsObj(fileName, m_oExecTimeBySort) Then
            SortAppendObjs(execTime, fileName, m_oExecTimeBySort)
        End If
        If bFound = False Then
            SetTime(execTime)
        End If

    End Sub

    ''' <summary>
    ''' Removes fileName from the comma list at that time; when the list empties, the key is
    ''' dropped, and if it was the front entry the timer is re-armed for the next one.
    ''' </summary>
    Private Sub RemoveOnTime(ByVal execTime As DateTime, ByVal fileName As String)
        Dim bFound As Boolean
        If m_oExecTimeBySort.ContainsKey(execTime) Then
            Dim sFileName As String = m_oExecTimeBySort.Item(execTime)
            RemoveItemFromList(fileName, sFileName, ",")
            If Len(sFileName) = 0 Then
                If DateDiff(DateInterval.Second, CDate(m_oExecTimeBySort.GetKey(0)), execTime) = 0 Then
                    '最早
                    RemoveTimer()
                    bFound = True
                End If
                m_oExecTimeBySort.Remove(execTime)

                If bFound AndAlso m_oExecTimeBySort.Count > 0 Then
                    SetTime(CDate(m_oExecTimeBySort.GetKey(0)))
                End If
            Else
                m_oExecTimeBySort.Item(execTime) = sFileName
            End If
        End If
    End Sub

    Private Sub RemoveTimer()
        ' KillTimer gets a null window handle to match the thread timer made in SetTime.
        If Not m_iTimerID = Nothing Then
            Try
                KillTimer(0, m_iTimerID)
                m_iTimerID = 0
            Catch ex As Exception
                EchoError(ex, -1, "", ExcelAppHwnd)
            End Try
        End If
    End Sub

    Private Sub SetTime(ByVal execTime As DateTime)
        Try
            ' The delegate is kept in a field so it is not garbage-collected while the native
            ' timer still holds the callback.
            If m_oTimeDelegate Is Nothing Then
                m_oTimeDelegate = AddressOf OnTimeQryTimer
            End If
            ' The delay has whole-second precision and times already past fire immediately; e.g.
            ' an execTime 30 seconds ahead gives 30000 ms.
            Dim ms As Int32 = CType(DateDiff(DateInterval.Second, Now, execTime) * 1000, Int32)
            If ms < 0 Then ms = 0
            m_iTimerID = SetTimer(0, 0, ms, m_oTimeDelegate)
        Catch ex As Exception
            EchoError(ex, -1, "", ExcelAppHwnd)
            Exit Sub
        End Try
    End Sub

End Class
