' Creates and opens case workbooks (filled forms) in the host spreadsheet and runs the few
' case-book actions around them. NewCase and OpenCase follow the same path. They ask g_oEMnew for
' the case file, register it through RegNewBook, then take m_oActBook as the new book. They may
' move data in from a previous book through m_oCVbaPub, and then Show it. Meanwhile host alerts,
' events, screen refresh and Excel input are switched off, and a Finally block turns each one back
' on, clears m_oCVbaPub's data and re-activates the workbook. The remaining members act on the
' active or a named case book, or pass straight through to g_oOperator.
Imports System.Runtime.InteropServices
Imports ADODB
Imports ClESNfs
Imports ESCloudCom
Imports ESCloudDM
Imports ESFpCore
Imports ESCore
Imports ESBasic
Imports ESBasic.Security
Imports ESBasic.ObjectManagement
Imports ESBasic.Helpers
Imports ESBasic.Logger
Imports ESDBAccess
Imports CLDBCommon
Imports ESDm
Imports ESDm.ESSpace
Imports ESDm.ESSpace.ESConfSpace
Imports EsXlUI
Imports ESClient10.PubDelegate
Imports System.IO

Partial Public Class ESXlMain

#Region "机构类型"

#End Region
#Region "调用VBA函数"
    ''' <summary>
    ''' Needs a non-empty rtId. CaseNew returns the new file name, record id, workflow values, field
    ''' lock and hide lists and the link name through its arguments. RegNewBook then makes the book
    ''' active, and Show displays it. Any failure after CaseNew ends in Catch, which rolls back
    ''' m_oCVbaPub's transaction and reports error -962.
    ''' </summary>
    Public Sub NewCase(rtId As String,
                       rtName As String,
                       isNextOne As Boolean,
                       keyOfLastbook As String,
                       isCaxForm As Boolean,
                       needRestoreWorkBench As Boolean,
                       rcId As String,
                       caller As Object,
                       bannerId As Integer,
                       Optional recent As Boolean = True,
                       Optional userTmpAcl As cUserTmpAcl = Nothing)
        ' Each flag holds what the host call returned when its setting was switched off, and
        ' Finally switches a setting back on only when its flag is True. An early Exit Sub still
        ' passes through Finally.
        Dim bScreenRefresh As Boolean = False
        Dim bDisplayAlerts As Boolean = False
        Dim bEnableExcel As Boolean = False
        Dim bEnableEvent As Boolean = False
        Dim hwndOfExcelForData As Integer = 0
        Dim fileName As String = ""
        Try
            ' An empty template id is rejected through RaiseError before any host setting is
            ' changed.
            If rtId = "" Then
                Call RaiseError(24552, "newCase")
            End If

            ' The permission check runs only when the caller passes no userTmpAcl. On a refusal,
            ' an error number set by acMgr is raised first; otherwise the resource message is
            ' raised with rtId passed to GetErrMsg.
            If userTmpAcl Is Nothing Then
                Dim acMgr As New cACMgr
                acMgr.Connect(g_newConnState, "", "", "")
                Dim msg = ""
                If Not acMgr.UserCanNewCase(CESEnum_KeyName.RtId, rtId, g_newConnState.loginInfo.userId, msg, userTmpAcl) Then
                    If acMgr.ErrNumber <> 0 Then
                        Err.Raise(acMgr.ErrNumber,, acMgr.ErrDescription)
                    End If
                    Throw New Exception(GetErrMsg(LoadResString("R24591", "新建表单失败，您没有填报模板 @ 的权限。"), rtId))
                End If
            End If

            ' Receive the values CaseNew hands back for the new case; they feed RegNewBook, the
            ' window caption and Show.
            Dim newRcId As String = ""
            Dim wiId As String = ""
            Dim piid As String = ""
            Dim wftId As Integer = 0
            Dim wftName As String = ""
            Dim kk As String = ""
            Dim lockFlds As String = ""
            Dim hideFlds As String = ""
            Dim currLinkKkName As String = ""
            Dim needAdjustFormsheet As Boolean = False

            ' Edit mode is left here only when isNextOne is False, and the same check is repeated
            ' after RegNewBook.
            If Not isNextOne Then
                Call ExitExcelEditMode()
            End If
            If g_oHome.FillCaseOpenPrompt Then
                Call BeginShowMsg(LoadResString("R24589", "正在新建表单，请稍候 ......"))
            End If
            bDisplayAlerts = g_oOperator.DisplayAlerts(False)
            ' On failure the Excel window is activated before the error is shown, and Finally
            ' still restores alerts.
            If Not g_oEMnew.CaseNew(rtId, fileName, newRcId, wiId, piid, wftId, wftName, kk, lockFlds, hideFlds, currLinkKkName, needAdjustFormsheet, 0, rcId, False) Then
                AppInstance.Active(AppInstance.ExcelAppHwnd, 0)
                EchoError(AppInstance.ExcelAppHwnd, g_oEMnew.ErrNumber, g_oEMnew.ErrDescription, "", True, False)
                Exit Sub
            End If
            ' The recent-case menu is updated only once the case file was created.
            Call ProcRecentCaseMenu(rtId, rtName, isNextOne, keyOfLastbook, recent)


            ' SheetActivate handling is held off while RegNewBook opens the book and is resumed at
            ' once after it. Finally also clears the flag if RegNewBook fails and the Sub exits.
            m_bActiveBookEventStop = True '停止SheetActivate事件
            If Not RegNewBook(CESEnum_BookType.BkCase, fileName, rtId, rtName, False, kk, newRcId, True, wiId, wftId, wftName, piid, False, False, piid <> "", needAdjustFormsheet, False, CESEnum_fileFormat.fmUnknow, isCaxForm, needRestoreWorkBench, caller, False, bannerId, False, False) Then Exit Sub
            If Not isNextOne Then
                Call ExitExcelEditMode()
            End If
            bEnableExcel = g_oOperator.EnableExcel(False)
            m_bActiveBookEventStop = False '捕获SheetActivate事件
            bEnableEvent = g_oOperator.EnableEvent(False)
            ' Finally re-activates this window and resets the Excel 2013 handle to 0.
            hwndOfExcelForData = AppInstance.ExcelAppHwndAtOpening
            m_oFenvaVexOperator.SetNewHwndInExcel2013(hwndOfExcelForData)
            g_oOperator.SetWinCaption(BookCaption_(CESEnum_BookType.BkCase, rtName, False, True, (wftId <> 0), False, False, ""), False) '显示文件类型信息
            g_oOperator.CacheActiveCell()
            ActiveActBook(True)
            bScreenRefresh = g_oOperator.screenRefresh(False)

            ' When keyOfLastbook is empty, oTmpBook stays Nothing, so the data transfer below gets
            ' Nothing for the previous key and tables.
            Dim oTmpBook As XlCaseBook = Nothing
            If Len(keyOfLastbook) > 0 Then
                oTmpBook = m_oBooks.Item(keyOfLastbook)
            End If
            Dim bCase As XlCaseBook = m_oActBook

            ' Continuing from a previous book copies its field values only when the new book has
            ' fields marked not to clear. Otherwise, initial data is moved over only for a first
            ' case (isNextOne False) and only when m_oCVbaPub holds such data.
            If isNextOne And Len(keyOfLastbook) > 0 And bCase.HasNoClearFld Then  '清空不设置字段的继续填报
                bCase.CopyFromLastBook(oTmpBook, currLinkKkName)
            Else '传数串行
                If Not isNextOne AndAlso m_oCVbaPub.m_bHasInitData Then
                    Dim oTemps As XlTables = Nothing
                    Dim lastKk As String = Nothing
                    If oTmpBook IsNot Nothing Then
                        lastKk = oTmpBook.KK
                        oTemps = oTmpBook.XlTables
                    End If

                    m_oCVbaPub.TransData(bCase.KK, lastKk, bCase.Tables, bCase.XlTables, oTemps, currLinkKkName)
                End If

            End If
            ' rcId <> "" tells Show that a source record id was passed. A failed Show is raised
            ' again with the book's own error number and text.
            If Not bCase.Show(lockFlds, hideFlds, currLinkKkName, False, rcId <> "", False, g_oHome.WorkSectionPromptStyle, False) Then
                Err.Raise(bCase.ErrNumber, , bCase.ErrDescription)
            End If
            ' Screen refresh is turned back on before selection handling and autosave. The flag is
            ' cleared so Finally does not turn it on a second time.
            If bScreenRefresh Then
                g_oOperator.screenRefresh(True)
                bScreenRefresh = False
            End If
            Call SelectionChangedOnOpen()
            Call AutoSaveAfterFill()
        Catch oEx As Exception
            ActiveActBook(False)
            If g_oHome.FillCaseOpenPrompt Then Call EndShowMsg()
            Call m_oCVbaPub.RollBackTrans()
            Call EchoError(AppInstance.ExcelAppHwnd, -962, oEx.Message, "", True, False)
        Finally
            ' The event flag is always cleared. Errors from m_oCVbaPub.Clear are swallowed so the
            ' host settings below are still restored.
            m_bActiveBookEventStop = False
            Try
                If m_oCVbaPub.m_bHasInitData Then
                    m_oCVbaPub.Clear()
                End If
            Catch oE As Exception
            Finally
                If g_oHome.FillCaseOpenPrompt Then Call EndShowMsg()
                If bScreenRefresh Then g_oOperator.screenRefresh(True)
                If bDisplayAlerts Then g_oOperator.DisplayAlerts(True)
                If bEnableExcel Then g_oOperator.EnableExcel(True)
                If bEnableEvent Then g_oOperator.EnableEvent(True)

                AppInstance.Active(hwndOfExcelForData, 0)
                Try
                    m_oFenvaVexOperator.SetNewHwndInExcel2013(0)
                Catch ex As Exception

                End Try

                ' String.Compare returns 0 when the names match ignoring case, and 0 reads as
                ' False. So "Case1.xlsx" against "case1.xlsx" gives 0, and the workbook is
                ' activated only when another workbook is active.
                Dim tmpName As String = IO.Path.GetFileName(fileName)
                Dim activeWorkbookName = g_oOperator.ActiveWorkbookName

                If Not String.IsNullOrEmpty(tmpName) AndAlso
                    String.Compare(tmpName, activeWorkbookName, True) Then g_oOperator.setActivateWorkBook(tmpName)

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' sameRt stays False when no previous book key is given. For example, with keyOfLastbook ""
    ''' and isNextOne False, the template is saved to the recent list; continuing, or reusing the
    ''' previous book's template, skips it.
    ''' </summary>
    Private Sub ProcRecentCaseMenu(rtId As String, rtName As String, isNextOne As Boolean, keyOfLastbook As String, recent As Boolean)
        Dim sameRt As Boolean
        Dim bookLast As XlCaseBook = Nothing

        If Len(keyOfLastbook) > 0 Then
            bookLast = m_oBooks.Item(keyOfLastbook)
            sameRt = bookLast.RtId = rtId
        End If

        If Not isNextOne AndAlso Not sameRt Then SaveURecent_case(rtId, rtName, recent)
    End Sub

    ''' <summary>
    ''' Returns True only after the book is registered and shown. It returns False when the same
    ''' record is already open for editing, when both open attempts fail, when RegNewBook fails, or
    ''' when an exception is caught and reported as -1070.
    ''' </summary>
    Public Function OpenCase(rcId As String,
                                     isReadonly As Boolean,
                                     Optional wiId As String = "",
                                     Optional keyOfLastbook As String = "",
                                     Optional isCaxForm As Boolean = False,
                                     Optional needRestoreWorkBench As Boolean = False,
                                     Optional caller As Object = Nothing,
                                     Optional noCheckAuth As Boolean = True,
                                     Optional noError As Boolean = False,
                                     Optional bannerId As Integer = -1,
                                     Optional getFile As Boolean = False,
                                     Optional localPath As String = "",
                                     Optional showPromptMessage As Boolean = True,
                                     Optional canUpd As Boolean = False,
                                     Optional canRedo As Boolean = False,
                                     Optional showWi As Boolean = True,
                                     Optional nextNew As Boolean = False,
                                     Optional forExport As Boolean = False) As Boolean

        Dim bBookOpentStart As Boolean = False
        Dim bEnableEvent As Boolean = False
        Dim bEnableExcel As Boolean = False
        Dim bDisplayAlerts As Boolean = False
        Dim bScreenRefresh As Boolean = False
        Dim fileName As String = ""
        Dim hwndOfExcelForData As Integer = 0 '2013年的数据源转移到了另一个进程中，所以需要转到此进程并做激活
        Dim bEnableShareDoc As Boolean = False '是否启用公共编辑区
        Dim errorInShareDoc As Boolean = False '公共编辑区出错（因无缓存而无法打开表单的时候）
        Dim bLock As Boolean = False '锁定其他人对共享文档的修改

        Try
            Dim withFile As Boolean
            Dim rtId As String = ""
            Dim rtName As String = ""
            Dim kk As String = ""
            Dim wftId As Integer
            Dim piid As String = ""
            Dim lockFlds As String = ""
            Dim hideFlds As String = ""
            Dim wiIsTempSaved As Boolean
            Dim isFirst As Integer
            Dim wftName As String = ""
            Dim logoutAfterCommit As Boolean
            Dim saveRetData As Boolean
            Dim taskReadOnly As Boolean
            Dim currLinkKkName As String = ""
            Dim oldBk As XlCaseBook = Nothing
            ' An editable open is refused when any open case book already edits the same rcId. The
            ' existing book is activated instead. Read-only opens and an empty rcId skip the
            ' check.
            If Not isReadonly AndAlso Not String.IsNullOrEmpty(rcId) Then
                If m_oBooks.Count() > 0 Then
                    Dim bookn As XlCaseBook
                    For i = 1 To m_oBooks.Count()
                        If m_oBooks.Item(i).BookType = CESEnum_BookType.BkCase Then
                            bookn = TryCast(m_oBooks.Item(i), XlCaseBook)
                            If Not bookn.IsReadonly AndAlso bookn.RcId = rcId Then
                                '单次打开情况
                                Call EchoMsg(ResourceControl.LoadResString("R24593", "您已经打开过本表单了。"))
                                Call ActiveBook_(bookn.FullName, bookn.FileName, False)
                                Return False
                            End If
                        End If
                    Next
                End If
            End If

            If Not nextNew Then
                Call ExitExcelEditMode()
            End If
            If showPromptMessage AndAlso g_oHome.FillCaseOpenPrompt Then
                Call BeginShowMsg(LoadResString("R24590", "正在打开表单, 请稍候 ......"))
            End If
            bDisplayAlerts = g_oOperator.DisplayAlerts(False)

            ' The previous book is looked up here and used only for the data transfer after the
            ' book is shown.
            If Len(keyOfLastbook) > 0 Then oldBk = m_oBooks.Item(keyOfLastbook)
            '2014-7-16,记录是否共享文档中开启本表单
            If Not isReadonly AndAlso g_oShareDocHelper.UseShareDoc() Then
                CMControl.ShowDebugMsg("opencase " & rcId)
                Dim tmpWoDb = g_oEMnew.GetTmpFromLocalWithRefreshTmp(rcId)
                If tmpWoDb.Prop.EnableShareDoc Then
                    '会自动检查权限
                    If Not g_oShareDocHelper.OnCaseOpen(rcId, AddressOf ApplyUpdStack) Then
                        errorInShareDoc = True
                    Else
                        bEnableShareDoc = True
                        bLock = tmpWoDb.Prop.LockSyncData
                    End If
                End If
            End If

            Dim openResult As New cOpenResult
            ' The work item id is passed only when showWi is True; otherwise an empty string is
            ' sent.
            If Not (g_oEMnew.CaseOpen(openResult, rcId, isReadonly, CStr(IIf(showWi, wiId, "")), noCheckAuth, noError, getFile, localPath, False, False, bEnableShareDoc, forExport)) Then
                If g_oEMnew.ErrNumber <> 0 Then
                    EchoError(AppInstance.ExcelAppHwnd, g_oEMnew.ErrNumber, g_oEMnew.ErrDescription, "", True, False)
                End If
                ' A storage (nfs) failure leads to a second try with a fresh result, isReadonly
                ' set to True, and the tenth argument True. For example, an editable open that
                ' hits nfsErr ends up as a read-only book, with the read-only caption and
                ' registration. Any other failure returns False at once.
                If openResult.nfsErr Then
                    '表示nfs出错，尝试只读打开
                    openResult = New cOpenResult
                    isReadonly = True
                    If Not g_oEMnew.CaseOpen(openResult, rcId, isReadonly, CStr(IIf(showWi, wiId, "")), noCheckAuth, noError, getFile, localPath, False, True, bEnableShareDoc, forExport) Then
                        If g_oEMnew.ErrNumber <> 0 Then
                            EchoError(AppInstance.ExcelAppHwnd, g_oEMnew.ErrNumber, g_oEMnew.ErrDescription, "", True, False)
                        End If
                        Return False
                    End If
                Else
                    Return False
                End If
            End If

            ' Copy the open result into locals for RegNewBook and Show.
            fileName = openResult.fileName
            rtId = openResult.rtId
            withFile = openResult.withFile
            kk = openResult.kk
            wftId = openResult.wftId
            wftName = openResult.wftName
            piid = openResult.piId
            lockFlds = openResult.lockFlds
            hideFlds = openResult.hideFlds
            wiIsTempSaved = openResult.wiIsTempSaved
            isFirst = openResult.isFirst
            logoutAfterCommit = openResult.logoutAfterCommit
            saveRetData = openResult.saveRetData
            taskReadOnly = openResult.taskReadOnly

            m_bActiveBookEventStop = True '停止SheetActivate事件
            ' isFirst = 2 is passed on as a Boolean flag.
            If Not RegNewBook(CESEnum_BookType.BkCase, fileName, rtId, rtName, False, kk, rcId, False, wiId, wftId, wftName, piid, isReadonly, wiIsTempSaved, isFirst = 2, logoutAfterCommit, saveRetData, CESEnum_fileFormat.fmUnknow, isCaxForm, needRestoreWorkBench, caller, taskReadOnly, bannerId, canUpd, canRedo) Then
                Return False
            End If
            If Not nextNew Then
                Call ExitExcelEditMode()
            End If
            bEnableExcel = g_oOperator.EnableExcel(False)
            m_bActiveBookEventStop = False '捕获SheetActivate事件
            bEnableEvent = g_oOperator.EnableEvent(False)

            '为Excel2013准备数据,此段代码为了整个openCase

            hwndOfExcelForData = AppInstance.ExcelAppHwndAtOpening
            m_oFenvaVexOperator.SetNewHwndInExcel2013(hwndOfExcelForData)

            g_oOperator.SetWinCaption(BookCaption_(CESEnum_BookType.BkCase, rtName, isReadonly, False, (wftId <> 0), bEnableShareDoc, False, ""), False) '显示文件类型信息
            ' The second caption call also passes the locked flag and the workflow name from
            ' openResult.
            g_oOperator.SetWinCaption(BookCaption_(CESEnum_BookType.BkCase, rtName, isReadonly, False, (wftId <> 0), bEnableShareDoc, openResult.locked, openResult.wftName), False)
            g_oOperator.CacheActiveCell() '预加载一些行为信息。
            ActiveActBook(True)

            bScreenRefresh = g_oOperator.screenRefresh(False)
            bBookOpentStart = True

            ' Shared-edit state, the lock flag, the open time and the values stored by autosave
            ' (from the changed fields) are set on the new active book before it is shown.
            Dim bCase As XlCaseBook = m_oActBook
            bCase.EnableShareDoc = bEnableShareDoc
            bCase.LockSyncData = bLock
            bCase.OpenTime = openResult.openTime
            bCase.VInDb = GetAutoSaveFillRtfValFromLocal(openResult.changedFlds)

            ' The transfer reads oldBk, so it runs only when keyOfLastbook is non-empty and
            ' m_oCVbaPub holds initial data.
            If m_oCVbaPub.m_bHasInitData And Len(keyOfLastbook) > 0 Then  '2008-3-18
                m_oCVbaPub.TransData(bCase.KK, oldBk.KK, bCase.Tables, bCase.XlTables, oldBk.XlTables, currLinkKkName)
            End If

            ' The last argument is True only when getFile is False and localPath is non-empty; for
            ' example getFile False with localPath "C:\x.xlsx" gives True. A failed Show throws
            ' only when the book sets an error number; otherwise the open goes on.
            If Not bCase.Show(lockFlds, hideFlds, currLinkKkName, withFile, False, getFile, g_oHome.WorkSectionPromptStyle, Not (getFile OrElse String.IsNullOrEmpty(localPath))) Then
                If bCase.ErrNumber <> 0 Then
                    Throw New Exception(bCase.ErrDescription)
                End If
            End If

            Call SelectionChangedOnOpen()

            Call AutoSaveAfterFill()
            Return True
        Catch oEx As Exception
            ActiveActBook(False)
            If g_oHome.FillCaseOpenPrompt Then Call EndShowMsg()
            Call EchoError(oEx, -1070, "OpenCase", AppInstance.ExcelAppHwnd)
            Return False
        Finally
            ' The restore steps match NewCase, except that there is no rollback. The window is
            ' brought to the front under WPS, and the shared-area open is closed only when
            ' OnCaseOpen succeeded.
            m_bActiveBookEventStop = False
            Try
                If m_oCVbaPub.m_bHasInitData Then
                    m_oCVbaPub.Clear()
                End If

            Catch oE As Exception
            Finally
                If g_oHome.FillCaseOpenPrompt Then Call EndShowMsg()
                If bScreenRefresh Then g_oOperator.screenRefresh(True)
                If bEnableEvent Then g_oOperator.EnableEvent(True)
                If bDisplayAlerts Then g_oOperator.DisplayAlerts(True)
                If bEnableExcel Then g_oOperator.EnableExcel(True)

                AppInstance.Active(hwndOfExcelForData, 0)
                m_oFenvaVexOperator.SetNewHwndInExcel2013(0)

                Dim tmpName As String = IO.Path.GetFileName(fileName)
                Dim activeWorkbookName = g_oOperator.ActiveWorkbookName

                If Not String.IsNullOrEmpty(tmpName) AndAlso
                    String.Compare(tmpName, activeWorkbookName, True) Then g_oOperator.setActivateWorkBook(tmpName)

                If g_oOperator.IsWps Then SetForegroundWindowForWPS()

                If bEnableShareDoc Then g_oShareDocHelper.OnCaseOpenEnd(rcId)
                If errorInShareDoc Then
                    CMControl.SetDebugWindowVisible()
                End If

            End Try
        End Try
    End Function

    '***********************************************
    '功  能：处理工作项 办理或编辑
    'rdId:表单数据ID  (rd.RdId)
    'wiId:工作项ID （仅O系统用此参数
    '***********************************************
    Public Sub DealWi(rcId As String, wiId As String, bannerId As Integer)

        ' Opens the record for editing with its work item, restoring the workbench, with
        ' permission checks on (noCheckAuth False), the prompt shown and showWi True. The Boolean
        ' result is not used.
        Call OpenCase(rcId, False, wiId, "", False, True, Nothing, False, False,
                      bannerId, False, "", True, False, False, True, False, False)
    End Sub

    Public Sub AddLink(path As String, sh As Integer, r As Integer, c As Integer)
        ' Links and pictures are added only when the active book is a case book, and each addition
        ' is followed by an autosave.
        If (m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase) Then
            Exit Sub
        End If
        Dim fill As XlCaseBook
        fill = m_oActBook
        fill.AddLink(path, sh, r, c, "", "")
        Call AutoSaveAfterFill()
    End Sub

    Public Sub AddPicture(path As String, sh As Integer, r As Integer, c As Integer)
        If (m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase) Then
            Exit Sub
        End If
        Dim fill As XlCaseBook
        fill = m_oActBook
        fill.AddPicture(path, sh, r, c, "", False)
        Call AutoSaveAfterFill()
    End Sub

    'protect book
    Public Function ProtectBook(Optional fileName As String = "") As Boolean
        ' Returns True only when a case book is found and ProtectBook(0) does not throw; any
        ' exception is swallowed and gives False.
        Try
            Dim bk As XlBook = GetBook(fileName)
            If bk Is Nothing OrElse bk.BookType <> CESEnum_BookType.BkCase Then
                Return False
            End If

            Dim bkCase As XlCaseBook = bk
            bkCase.ProtectBook(0)
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function

    'unProtect book
    Public Function UnProtectBook(Optional fileName As String = "", Optional manual As Boolean = False) As Boolean
        Try
            Dim bk As XlBook = GetBook(fileName)
            If bk Is Nothing OrElse bk.BookType <> CESEnum_BookType.BkCase Then
                Return False
            End If
            Dim bkCase As XlCaseBook = bk
            ' For a manual unprotect, a book already marked as manually unprotected returns True
            ' without calling UnProtectBook. Otherwise the mark is set before the call, so it
            ' stays set even if the call fails or throws.
            If manual Then
                If bkCase.ManualUnProtected Then
                    Return True
                Else
                    bkCase.ManualUnProtected = True
                End If
            End If
            Return bkCase.UnProtectBook(True)
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Both export methods only forward their arguments to g_oOperator.
    ''' </summary>
    Sub ExportExl(fileName As String, shNames As List(Of String), data As Object)
        g_oOperator.ExportExl(fileName, shNames, data)
    End Sub

    Sub ExportExl2(fileName As String, shName As String, iSheet As Integer, data As Object, iStartRowIndex As Integer)
        g_oOperator.ExportExl2(fileName, shName, iSheet, data, iStartRowIndex)
    End Sub

#End Region
End Class
