' Schedules and runs timed saves of open workbooks, and also handles rule application, state
' queries, closing and saving for the Excel client. m_oExecTimingSaveBySort maps a run time to a
' comma-joined list of book keys, and the code treats index 0 as the earliest entry.
' RaiseOnTimingSave adds entries, RemoveTimingSaveOnTime takes them out, and both arm one native
' timer for the earliest key through SetTimingSaveTime. ExecTimingSave takes every due entry off
' the list, kills that timer and saves each book in turn while it is the active book.
' m_iTimingSaveID is the one shared flag: a value of 0 means no timer is running.
Imports System.Runtime.InteropServices
Imports EsXlUI
Imports Newtonsoft
Imports MetroFramework
Imports ESCore
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports ESBasic
Imports ESBasic.Helper
Imports SpireHelper
Imports ESBasic.Security
Imports CLDBCommon
Imports ESBasic.Constants
Imports ESBasic.ObjectManagement
Imports ADODB
Imports Microsoft.Office.Interop
Imports ESCore.BPM

Partial Public Class ESXlMain


#Region "定时保存"

    ''' <summary>
    ''' Walks the list from index 0 and gathers every entry whose time is not after the moment of
    ''' the call. For example, with keys 10:00:00 and 10:05:00 and the time now 10:02:00, the first
    ''' entry is merged into sApps and removed, and the loop stops at the second. It returns at once
    ''' when a cell is being edited, so due entries stay on the list.
    ''' </summary>
    Public Sub ExecTimingSave()
        If (m_oExecTimingSaveBySort.Count = 0) Then Exit Sub
        ' These flags hold the earlier state that the calls return, so the Finally block turns
        ' refresh and events back on only if they were on before.
        Dim bIsContinueNeedScreenRefresh As Boolean = False '原来是否需要刷新屏幕
        Dim bContinueEvent As Boolean = False '原来是否需要处理事件
        Dim oAppArr() As String
        Dim sActiveBook As String = "" '执行之前的活动工作簿
        Dim oActBookTmp As XlBook = Nothing '执行之前的活动工作簿
        Dim sBookName As String 'CloseBook指令，修改了活动工作簿，所以纪录
        Dim oBook As XlCaseBook = Nothing
        Try
            If g_oOperator.InEditMode() Then
                Exit Sub
            End If
            Dim oApp As String
            Dim sApps As String = ""
            Dim oNowTime As Date = Now
            Dim bExists As Boolean = True
            While (bExists AndAlso m_oExecTimingSaveBySort.Count > 0)
                ' The comparison is in whole seconds. A result of zero or more means the key time
                ' is at or before oNowTime.
                bExists = DateDiff(DateInterval.Second, CDate(m_oExecTimingSaveBySort.GetKey(0)), oNowTime) >= 0
                If (bExists) Then
                    oApp = CStr(m_oExecTimingSaveBySort.GetByIndex(0))
                    MergeSet(sApps, oApp, ",")
                    m_oExecTimingSaveBySort.RemoveAt(0)
                End If
            End While
            ' Nothing was due. The timer is left as it is and the list is unchanged.
            If Len(sApps) = 0 Then Exit Sub

            ' The timer is cleared before saving, so m_iTimingSaveID is 0. RaiseOnTimingSave then
            ' sees no timer running and arms one for the earliest time on the list.
            RemoveTimingSaveTimer()
            '执行
            oAppArr = Split(sApps, ",")
            ' Failures here are swallowed. The flags then stay False, so the Finally block does
            ' not turn anything back on.
            Try
                bIsContinueNeedScreenRefresh = g_oOperator.screenRefresh(False) '关闭屏幕刷新
                bContinueEvent = g_oOperator.EnableEvent(False)   '关闭事件处理       
            Catch ex As Exception
            End Try
            ' Both Excel's active workbook and m_oActBook are recorded, because each book below is
            ' made active in turn and both must be put back afterwards.
            sActiveBook = g_oOperator.ActivateWorkBook
            oActBookTmp = m_oActBook
            For i = 0 To UBound(oAppArr)
                Try
                    ' Keys that no longer match an open book give Nothing and are skipped.
                    oBook = m_oBooks.Item(oAppArr(i))
                    If oBook IsNot Nothing Then
                        sBookName = oBook.FullName
                        ' The save works through m_oActBook, so a book is saved only when Excel
                        ' could activate it. m_oActBook is then pointed at that book.
                        If g_oOperator.setActivateWorkBook(oBook.FileName) Then
                            m_oActBook = oBook
                            ' CloseAfterSave is cleared for the timed save and then set back to
                            ' the value it had before.
                            Dim bSaveTmpCloseAfterSave As Boolean = CType(m_oActBook, XlCaseBook).TmpProp.CloseAfterSave
                            CType(m_oActBook, XlCaseBook).TmpProp.CloseAfterSave = False   '定时保存不需要情况对象
                            oBook.ExecTimingSave(oNowTime)
                            CType(m_oActBook, XlCaseBook).TmpProp.CloseAfterSave = bSaveTmpCloseAfterSave
                        End If
                    End If
                Catch ex As Exception
                    ' When one book fails, its InitTimingSave is called and the loop goes on to
                    ' the next book.
                    oBook.InitTimingSave()
                End Try
            Next
        Catch ex As Exception
            EchoError(ex, , "CesClientEvent.ExecTimingSave", AppInstance.ExcelAppHwnd)
        Finally
            If Not String.IsNullOrEmpty(sActiveBook) Then
                g_oOperator.setActivateWorkBook(sActiveBook)
            End If
            If Not oActBookTmp Is Nothing Then
                m_oActBook = oActBookTmp
            End If
            '还原屏幕刷新
            If (bContinueEvent) Then
                g_oOperator.EnableEvent(True)   '设置 enableEven=上次的状态
            End If
            ' The value passed here is the saved flag, which is True whenever this line runs.
            If (bIsContinueNeedScreenRefresh) Then g_oOperator.screenRefresh(bIsContinueNeedScreenRefresh)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Adds fileName at execTime and decides whether the timer must be re-armed. If the new time is
    ''' earlier than the current head, the running timer is killed. For example, with the head at
    ''' 10:05 a new 10:01 entry kills it, and the timer is armed for 10:01 after the append. A 10:10
    ''' entry keeps any running timer. With an empty list, existTimer stays False and the timer is
    ''' armed for the new entry.
    ''' </summary>
    Public Sub RaiseOnTimingSave(execTime As DateTime, fileName As String)
        If String.IsNullOrEmpty(fileName) Then Exit Sub
        Dim existTimer As Boolean = False
        If m_oExecTimingSaveBySort.Count > 0 Then
            ' A negative difference means execTime comes before the earliest stored time.
            If DateDiff(DateInterval.Second, CType(m_oExecTimingSaveBySort.GetKey(0), Date), execTime) < 0 Then
                ' 不存在过期的定时保存文件才需要清理，特别预防到时间保存时，修改单元格导致重新计算，在RaiseOnTimingSave重新设定定时问题
                ' 见18196
                RemoveTimingSaveTimer()
            Else
                existTimer = m_iTimingSaveID <> 0
            End If
        End If
        SortAppendObjs(execTime, fileName, m_oExecTimingSaveBySort)
        ' After the append, GetKey(0) is the earliest time, counting the new entry.
        If Not existTimer Then SetTimingSaveTime(CDate(m_oExecTimingSaveBySort.GetKey(0)))
    End Sub

    ''' <summary>
    ''' Takes fileName out of the slot stored under exactly execTime, and does nothing if there is
    ''' no such key. If the slot still has other files, the shortened list is written back. If it is
    ''' now empty, the key is removed. The timer is killed and re-armed for the next head only when
    ''' the removed slot was the head.
    ''' </summary>
    Private Sub RemoveTimingSaveOnTime(execTime As Date, fileName As String)
        If m_oExecTimingSaveBySort.ContainsKey(execTime) Then
            Dim sApps As String = CStr(m_oExecTimingSaveBySort.Item(execTime))
            ' The empty check below relies on sApps coming back from this call without fileName.
            RemoveItemFromList(fileName, sApps, ",")
            If Len(sApps) = 0 Then
                Dim bExe As Boolean  '正要执行的定时保存
                ' A zero difference from GetKey(0) marks this slot as the one the running timer is
                ' waiting for.
                If DateDiff(DateInterval.Second, CDate(m_oExecTimingSaveBySort.GetKey(0)), execTime) = 0 Then
                    RemoveTimingSaveTimer()
                    bExe = True
                Else
                    bExe = False
                End If
                m_oExecTimingSaveBySort.Remove(execTime)
                If bExe AndAlso (m_oExecTimingSaveBySort.Count > 0) Then     '重新设定定时器
                    SetTimingSaveTime(CDate(m_oExecTimingSaveBySort.GetKey(0)))
                End If
            Else
                m_oExecTimingSaveBySort.Item(execTime) = sApps
            End If
        End If
    End Sub

    ''' <summary>
    ''' Kills the native timer and resets the id to 0, which RaiseOnTimingSave reads as "no timer
    ''' running". If KillTimer throws, the id is left unchanged and the error is reported.
    ''' </summary>
    Private Sub RemoveTimingSaveTimer()
        If m_iTimingSaveID <> 0 Then
            Try
                KillTimer(0, m_iTimingSaveID)
                m_iTimingSaveID = 0
            Catch ex As Exception
                EchoError(ex, , , AppInstance.ExcelAppHwnd)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Arms a Win32 timer with no window. The interval is the number of whole seconds until
    ''' execTime times 1000, so a time 30 seconds ahead gives 30000 ms. A Win32 timer keeps firing
    ''' until KillTimer is called, which is why ExecTimingSave clears it before saving. The delegate
    ''' is held in a field so it is not garbage-collected while native code still holds the
    ''' callback.
    ''' </summary>
    Private Sub SetTimingSaveTime(execTime As Date)

        Try
            If m_oTimingSaveDelegate Is Nothing Then m_oTimingSaveDelegate = AddressOf OnTimingSaveTimer

            ' The returned id replaces m_iTimingSaveID, and RemoveTimingSaveTimer later uses it to
            ' kill the timer.
            m_iTimingSaveID = SetTimer(0, 0, DateDiff(DateInterval.Second, Now, execTime) * 1000, m_oTimingSaveDelegate)
        Catch ex As Exception
            EchoError(ex, , , AppInstance.ExcelAppHwnd)
        End Try
    End Sub


    ''' <summary>
    ''' Applies one rule to the active book, which is cast to a case book. If Rule_Apply returns
    ''' True, the book is auto-saved. A success message is shown unless ruleType is one of the four
    ''' listed types. ruleType goes through CInt, so a non-numeric value raises an error that jumps
    ''' to L0 and is reported.
    ''' </summary>
    Public Sub RuleCutApply(ruleId As String, ruleName As String, ruleType As String)
        On Error GoTo L0
        Dim bCaseRuleV = CType(m_oActBook, XlCaseBook).Rule_Apply(ruleId)
        If bCaseRuleV Then
            AutoSaveAfterFill()
        End If
        Dim possibleSuccess = New List(Of Integer)
        possibleSuccess.Add(CasRuleType.HideRows)
        possibleSuccess.Add(CasRuleType.showRows)
        possibleSuccess.Add(CasRuleType.SetValue)
        possibleSuccess.Add(CasRuleType.SetFormula)
        Dim success = possibleSuccess

        If bCaseRuleV AndAlso Not success.Contains(CInt(ruleType)) Then
            EchoMsg(ResourceControl.LoadResString("24598", "执行成功"))
        End If
        Exit Sub
L0:
        EchoError(AppInstance.ExcelAppHwnd, Err.Number,
                    Err.Description)
    End Sub

    ''' <summary>
    ''' Applies every rule in the group with one comma-joined Rule_Apply call, then acts on FormOp
    ''' one character per position. Position 0 saves, 1 saves into the workflow when WftId is
    ''' greater than 0, 2 prints, 4 locks and 5 unlocks, and position 3 is not read here. For
    ''' example, "101000" saves and prints. An empty FormOp or "000000" skips every action. A string
    ''' shorter than the position being read throws, and the error is reported.
    ''' </summary>
    Public Sub OpGrpApply(grpId As String)
        Try
            Dim oCase As XlCaseBook = CType(m_oActBook, XlCaseBook)
            ' If no group has this id, the method returns before any rule is applied.
            Dim oGrp = oCase.OpGrps.Find(Function(x) x.GroupId = grpId)
            If oGrp Is Nothing Then
                Exit Sub
            End If

            Dim oFldUpdate As New List(Of String)

            Dim jobIds As New List(Of String), ruleIds As New List(Of String)
            For Each r In oGrp.Rules
                ruleIds.Add(r.RuleId)
            Next
            oCase.Rule_Apply(String.Join(",", ruleIds), , , , , , , , , False)

            '调用规则后的操作
            If Not String.IsNullOrEmpty(oGrp.FormOp) AndAlso oGrp.FormOp <> "000000" Then
                ' The actions below work on the active book, so the case is made active first and
                ' oCase is read again from m_oActBook.
                If Not oCase.FullName = m_oActBook.FullName Then
                    ActiveBook_(oCase.FullName)
                    oCase = CType(m_oActBook, XlCaseBook)
                End If
                Dim sActiveBook As String = g_oOperator.ActiveWorkbookName
                '激活工作表
                '11544 相同文件名，只是路径不同。这两个案件同时打开，此时b2为b2版本的case，活动表现在是a2路径下，
                '原逻辑判断名字相同不会切换，此时直接操作会操作成了a2路径下的案件，所以要判断路径一致
                If (String.Compare(oCase.FileName, sActiveBook, True) <> 0) Then
                    g_oOperator.setActivateWorkBook(oCase.FileName)
                End If
                ' Read-only cases are never saved, and the print step also needs CanPrint.
                If oGrp.FormOp(0) = "1" AndAlso Not oCase.IsReadonly Then   '事务只读，不能保存
                    CaseSave_()
                End If
                If oGrp.FormOp(1) = "1" AndAlso Not oCase.IsReadonly AndAlso oCase.WftId > 0 Then   '事务只读，不能保存、不能进入流程
                    CaseSave_(False, True, True)
                End If
                If oGrp.FormOp(2) = "1" AndAlso oCase.CanPrint Then
                    CasePrint()
                End If
                'ReportLock/Unlock是通过第一位判断的，所以判断放到最后
                If oGrp.FormOp(4) = "1" Then
                    SetRepLock(True)
                End If
                If oGrp.FormOp(5) = "1" Then
                    SetRepLock(False)
                End If
            End If
            If oFldUpdate.Count > 0 Then
                If Not String.IsNullOrEmpty(oGrp.FormOp) AndAlso oGrp.FormOp(0) = "1" _
                 AndAlso Not oCase.IsReadonly Then     '事务只读，不能保存
                    AutoSaveAfterFill()
                End If
            End If
        Catch ex As Exception
            EchoError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the repository record for the active case's RcId and returns quietly if there is none.
    ''' OpenLock is called only when the stored Locked value differs from the one requested. The
    ''' same arguments are passed for both directions. A failed OpenLock is raised as an error
    ''' carrying the repository's number and description.
    ''' </summary>
    Private Sub SetRepLock(lock As Boolean)
        Dim oCase = CType(m_oActBook, XlCaseBook)
        Dim oCaseRepo As New cRepCaseRepo
        oCaseRepo.Connect(g_newConnState, "", "")
        Dim oRepCase = oCaseRepo.GetOne(oCase.RcId)
        If oRepCase Is Nothing Then Return
        If oRepCase.Locked <> lock Then
            If Not oCaseRepo.OpenLock(oCase.RcId, -1, -1) Then Err.Raise(oCaseRepo.ErrNumber, , oCaseRepo.ErrDescription)
        End If
    End Sub


    ''' <summary>
    ''' Returns False on failure, with bookType set to BkCase and isReadOnly set to False. That
    ''' happens when there is no active book or when an error is caught. isReadOnly is read only for
    ''' case books, and is False for every other type.
    ''' </summary>
    Public Function GetState(ByRef bookType As Int32, ByRef isReadOnly As Boolean) As Boolean
        Try
            isReadOnly = False
            bookType = CESEnum_BookType.BkCase
            If m_oActBook Is Nothing Then
                Return False
            End If
            bookType = m_oActBook.BookType
            If bookType = CESEnum_BookType.BkCase Then
                isReadOnly = (TryCast(m_oActBook, XlCaseBook)).IsReadonly
            End If
            Return True
        Catch ex As Exception
            EchoError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Does nothing when no book is active. Any book that is not a case book fails the cast, and
    ''' the error is reported. The auto-save runs only after a successful paste.
    ''' </summary>
    Public Sub PastePicFromClipboard()
        Try
            If m_oActBook Is Nothing Then
                Exit Sub
            End If
            Dim oBook As XlCaseBook = CType(m_oActBook, XlCaseBook)
            oBook.PastePicFromClipboard()
            AutoSaveAfterFill()
        Catch ex As Exception
            EchoError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Walks m_oBooks from index 1 up to Count and activates the first book whose RtId matches. If
    ''' none matches, nothing happens.
    ''' </summary>
    Public Sub SetActivateBookByRtId(rtId As String)
        Dim oBook As XlBook = Nothing
        If Not m_oBooks Is Nothing Then
            With m_oBooks
                For i = 1 To .Count
                    oBook = .Item(i)
                    If oBook.RtId = rtId Then
                        g_oOperator.setActivateWorkBook(oBook.FileName)
                        Exit For
                    End If
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' Falls back to the template's active sheet when sheetName is empty or cannot be resolved to a
    ''' non-zero id. It returns "rowset.field" when the range lies inside a field, and "" otherwise.
    ''' For example, sRowSetInfo "R1" with sFldName "F2" gives "R1.F2".
    ''' </summary>
    Public Function GetTmpFldNameByRng(bookName As String, sheetName As String, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As String
        Dim oFld As XlField = Nothing, oTbl As XlTable = Nothing
        Dim oTmp As XlTmpBook = m_oBooks.Item(bookName)
        Dim sheetId = 0
        If Not String.IsNullOrEmpty(sheetName) Then
            sheetId = g_oOperator.get_sheetId(sheetName)
        End If
        If sheetId = 0 Then
            sheetId = oTmp.ActiveSheetId
        End If
        Dim sFldName As String = ""
        Dim sRowSetInfo = ""
        Dim iTmpk As Integer
        Dim bInFld = oTmp.CheckCellInFld(sheetId, r1, c1, r2, c2, 0, sFldName, sRowSetInfo)
        Return IIf(bInFld, CStr(sRowSetInfo & "." & sFldName), "")
    End Function

    ''' <summary>
    ''' True only for a book of template type whose RtId matches. An empty or missing collection
    ''' gives False.
    ''' </summary>
    Public Function TmpIsOpen(rtId As String) As Boolean
        If (m_oBooks Is Nothing) OrElse (m_oBooks.Count() = 0) Then Return False
        For Each oBook As XlBook In m_oBooks
            If oBook.BookType = CESEnum_BookType.BkTmp AndAlso oBook.RtId = rtId Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Shows the form at 1×1 pixels, hides it and closes it. The caller's variable is then cleared
    ''' through ByRef.
    ''' </summary>
    Private Shared Sub LoadSlowForm_(ByRef f As Form)
        f.Width = 1
        f.Height = 1
        f.Show()
        f.Visible = False
        f.Close()
        f = Nothing
    End Sub

    '修改最近打开，加入缓存
    Private Sub SaveURecent_case(ByVal rtId As String, rtName As String, recent As Boolean)
        ' Work done as an agent does not update the recent list.
        If g_newConnState.loginInfo.workAsAgent Then Exit Sub
        ' Returns when rtId is already first in the list. The added "," or "|" keeps a prefix from
        ' matching: "T5" matches "T5,…" but not "T55,…".
        If Not String.IsNullOrEmpty(goUser.RecentFillTmps) AndAlso (
            goUser.RecentFillTmps.StartsWith(rtId + ",") _
            OrElse goUser.RecentFillTmps.StartsWith(rtId + "|")) Then Exit Sub
        If String.IsNullOrEmpty(rtName) Then
            rtName = XlCaseBook.GetRtName(rtId, g_oEMnew.localConn)
        End If
        ' The entry is stored in the database first and then added to the in-memory list.
        ' UpdateGlobalVariable runs before the recent menu is rebuilt from that list.
        g_oEMnew.SaveURecent(g_newConnState.loginInfo.userId, Enum_URecType.URecType_fill_template, rtId, goUser.Options.RecentUseNum)
        goUser.AddRecentTmp(Enum_URecType.URecType_fill_template, rtId, rtName, goUser.Options.RecentUseNum)
        UpdateGlobalVariable()
        If recent Then g_oOperator.createCaseRecent(goUser.RecentFillTmps)
        Exit Sub
    End Sub
    '修改最近打开，加入缓存，结束

    '关闭工作簿
    Private Sub CloseBook(fullName As String, Optional noSave As Boolean = True,
                          Optional ByVal noRaiseAfterClose As Boolean = False,
                Optional ByRef closed As Boolean = False, Optional fileName As String = "")
        ' fullName is passed to the operator only when fileName is non-empty; otherwise an empty
        ' name is passed. McafeeEnable is switched back on in Finally even if the close throws.
        ' ActCellChange(-1, False) is raised on every successful path.
        Try
            g_oOperator.McafeeEnable(False)
            g_oOperator.CloseBook(noSave, closed, If(fileName = "", "", fullName))
            If Not noRaiseAfterClose Then AfterClose(fullName)
            If Not String.IsNullOrEmpty(g_sCmdLoginActionXml) Then
                RaiseEvent onCloseExcel() '触发关闭事件
            End If
            RaiseEvent ActCellChange(-1, False)
        Finally
            g_oOperator.McafeeEnable(True)
        End Try
    End Sub
    '判断工作簿是否open
    Public Function FileInBooks(fileName As String) As Boolean
        Return m_oBooks.Exists(fileName)
    End Function

    '关闭后处理
    Public Sub AfterClose(fileName As String)
        ' Book details are read before RemoveCaseBook drops the book. iBannerId starts at -1, so
        ' the workbench is refreshed only for a book that was found. For a found book that is not
        ' a case, it becomes 0.
        Dim oBkType As CESEnum_BookType = CESEnum_BookType.BkGeneral
        Dim bNeedRestoreWorkBench As Boolean = False '是否处理工作台上的事务窗口。
        Dim iBannerId As Integer = -1 '案件对应的任务表单上的系统号
        Dim bAllowEditCase As Boolean = True, sCaseId As String = "", sWiId As String = ""  '案件支持修改才可以继续上一次插入
        If m_oBooks.Exists(fileName) Then
            Dim oBook As XlBook = m_oBooks.Item(fileName)
            oBkType = oBook.BookType
            bNeedRestoreWorkBench = oBook.NeedRestoreWorkBench
            iBannerId = 0
            If (oBkType = CESEnum_BookType.BkCase) Then
                Dim oCase As XlCaseBook = oBook
                iBannerId = oCase.BannerId
                sCaseId = oCase.RcId
                sWiId = oCase.WiId
                bAllowEditCase = Not oCase.IsReadonly

                If oCase.EnableShareDoc Then
                    g_oShareDocHelper.OnCaseClose(sCaseId)
                End If
            End If
            RemoveCaseBook(fileName)
        End If
        ' Runs whether or not fileName was a known book, so another book becomes active after a
        ' close.
        ActiveActBook()
        If bNeedRestoreWorkBench AndAlso iBannerId >= 0 Then
            m_oFenvaVexOperator.RefreshWorkBench(oBkType, iBannerId, sCaseId, sWiId, bAllowEditCase)
        End If
    End Sub

    '保存Book
    Private Sub BookSave_(fileName As String, thenClose As Boolean, Optional ByRef cancel As Boolean = False)
        '保存正式工作簿
        Dim bDisplayAlerts As Boolean = False
        ' Turns off Excel alerts and turns them back on only if they were on before. The target
        ' book is activated, because the save routines work on m_oActBook. Template books go
        ' through the save-choice dialog, case books go to CaseSave_, and any other book can only
        ' be force-closed. Any caught error sets cancel to True.
        Try
            bDisplayAlerts = g_oOperator.DisplayAlerts(False)
            Dim oBook As XlBook = m_oBooks.Item(fileName)
            If oBook IsNot Nothing AndAlso Not m_oActBook Is oBook Then
                ActiveBook_(oBook.FullName, oBook.FileName)
            End If
            ' A missing book, or any type value at or below BkGeneral, is treated as neither case
            ' nor template.
            Dim bNotCaseOrTmp As Boolean = (oBook Is Nothing) OrElse oBook.BookType <= CESEnum_BookType.BkGeneral
            If bNotCaseOrTmp Then
                If (thenClose) Then
                    ' m_bShowDialog is True only while a dialog is open.
                    m_bShowDialog = True
                    If EchoQuestionInExcel(ResourceControl.LoadResString("R24521", "要强行关闭吗？"), MessageBoxButtons.YesNo,
                                           MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                        CloseBook(fileName, True)
                    End If
                    m_bShowDialog = False
                End If
            End If
            If oBook Is Nothing Then Exit Sub
            If oBook.BookType = CESEnum_BookType.BkTmp Then   '自由表样
                Dim oTmpBook As XlTmpBook = CType(oBook, XlTmpBook)
                Dim sRtName As String = oTmpBook.RtName, bNeedSave As Boolean = oTmpBook.NeedSave,
                            sRtId As String = "",
                                sShXml = g_oOperator.GetShXml(),
                                emFileFormatTmp As CESEnum_fileFormat = oBook.FileFormat
                Dim bNewCase As Boolean
                Dim bAdvanceParam As Boolean
                Dim btRet As CESEnum_SaveChoice
                m_bShowDialog = True
                ' btRet holds the user's choice, and the ByRef arguments return the template id,
                ' format and new-case settings that TmpSave_ uses below.
                TmpSaveChoice(sRtName, bNeedSave, AppInstance.XlVersion, sShXml, bAdvanceParam, sRtId, bNewCase, emFileFormatTmp, btRet)
                m_bShowDialog = False
                Select Case btRet
                    Case CESEnum_SaveChoice.IsSaved  '保存
                        If g_oOperator.activeNotWorkSheet Then
                            EchoMsgInExcel(ResourceControl.LoadResString("R24572"), MessageBoxIcon.Warning) '活动表不是工作表
                            Exit Sub
                        End If
                        '判断工作簿是否被保护，则不可以保存,Excel不可以在保护工作簿时，保存文件
                        Dim sWorkSheets As String = ""
                        Dim bProtectWorkBook As Boolean = False
                        ' A protected workbook, or protected sheets that carry XML information,
                        ' stop the save. The message lists each problem found.
                        If (g_oOperator.checkProtectBook(sWorkSheets, bProtectWorkBook)) Then   '检查含xml信息的表是否被保护
                            Dim sMsg As String = ""
                            If (bProtectWorkBook) Then
                                sMsg = ResourceControl.LoadResString("R24577", "工作簿被保护了，请先撤销工作簿的保护再保存。") & vbCrLf
                            End If
                            If (Len(sWorkSheets) > 0) Then
                                sMsg = sMsg & ErrorControl.ErrMsg(24573, sWorkSheets)
                            End If
                            EchoMsgInExcel(sMsg, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                        '正常保存XML，Filter等（不管NeedSave的状态)
                        Dim bSaved As Boolean
                        ' TmpSave_ runs even if NeedSave is False, and can set cancel through
                        ' ByRef.
                        bSaved = TmpSave_(sRtId, sShXml, emFileFormatTmp, , , True, bNewCase, cancel)


                        ' TmpAuth runs and IsNew is cleared only after a new template saves
                        ' successfully.
                        If oTmpBook.IsNew Then
                            If bSaved Then  '设置为已保存状态
                                TmpAuth(oBook.RtId, oBook.RtName)
                                oTmpBook.IsNew = False
                            End If
                        End If
                        If (thenClose) Then
                            ' A failed save still lets the user force the close.
                            If Not bSaved Then  '保存失败，还是要关掉
                                If EchoQuestionInExcel(
                                   ResourceControl.LoadResString("R24521", "要强行关闭吗？"), MessageBoxButtons.YesNo,
                                   MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                    CloseBook(oTmpBook.FullName)
                                End If
                            Else    '直接关掉
                                CloseBook(oTmpBook.FullName)
                            End If
                        Else
                            If bSaved Then
                                g_oOperator.SetWinCaption(BookCaption_(oTmpBook.BookType,
                                                                       oTmpBook.RtName, , , , , , ""))
                            End If
                        End If
                    Case CESEnum_SaveChoice.IsCancel  '取消
                        ' The caller sees cancel as True, and the book stays open.
                        cancel = True
                        Exit Sub
                    Case CESEnum_SaveChoice.NotSave  '不保存
                        ' CloseBook's noSave defaults to True, so the book closes without saving.
                        CloseBook(oTmpBook.FullName)
                End Select
            ElseIf oBook.BookType = CESEnum_BookType.BkCase Then
                CaseSave_(thenClose, , , , , cancel)
            End If
        Catch ex As Exception
            cancel = True
            EchoError(ex, , , AppInstance.ExcelAppHwnd)
        Finally
            If bDisplayAlerts Then g_oOperator.DisplayAlerts(True)

        End Try
    End Sub

    Private Sub TmpAuth(rtId As String, rtName As String)
        CMControl.TmpProp(rtId, rtName, 2)
    End Sub

    ''' <summary>
    ''' Builds a list of file extensions from the requested format and returns the path picked in
    ''' SelectFileDlg. For a version at or below 11, the macro and default formats offer only "xlsm"
    ''' and "xls", in that order, and the default case also offers only those two.
    ''' </summary>
    Private Function SaveLocal(fileFormat As Integer) As String
        Dim localPath As String = ""
        Dim fileFormatDesp As String = ""
        Select Case fileFormat
            Case CESEnum_fileFormat.DefaultFileFormat
                fileFormatDesp = "xlsx,xls,xlsm,xlsb"
            Case CESEnum_fileFormat.XlsmFileFormat
                If AppInstance.XlVersion <= 11 Then
                    fileFormatDesp = "xlsm,xls"
                Else
                    fileFormatDesp = "xlsm,xlsx,xlsb,xls"
                End If
            Case CESEnum_fileFormat.XlsbFileFormat
                fileFormatDesp = "xlsb,xlsx,xlsm"
            Case Else
                If AppInstance.XlVersion <= 11 Then
                    fileFormatDesp = "xls,xlsm"
                Else
                    fileFormatDesp = "xls,xlsm,xlsx,xlsb"
                End If
        End Select
        localPath = SelectFileDlg(fileFormatDesp, False, )
        Return localPath

    End Function
End Class
