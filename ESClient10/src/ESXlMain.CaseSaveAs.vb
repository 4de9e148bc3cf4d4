' Manages case workbooks in the Excel client. It creates a new case from the active one, imports
' an external file as a new saved case, checks books in and releases them on close, moves between
' cases, and opens the standard-value picker for the active field. State is shared through
' m_oActBook, the m_oBooks collection, the g_oOperator and g_oEMnew globals, and the m_bShowDialog
' flag. Creating a case follows a fixed order: the server allocates it with CaseNew, RegNewBook_
' registers it, the code reads it back from m_oActBook, and only then is the workbook opened or
' saved and data copied or saved. Closing paths run AfterClose and CheckIn_ before removing a book
' from m_oBooks, because CheckIn_ looks the case up there.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports MSXML2
Imports ADODB
Imports ESCore
Imports ESFileUtils
Imports EsXlUI
Imports System.Threading
Imports ESCOMLib
Imports ESCls_ex
Imports ESCldBase
Imports CLDBCommon
Imports Ocx1_1
Imports Microsoft.Office.Interop
Imports System.Xml.Serialization

Partial Public Class ESXlMain

    ''' <summary>
    ''' Creates a new case of the same report type as the active case and copies the active case's
    ''' data into it. With closeOldAfterCopy set, the old case is closed once the copy has
    ''' succeeded. Every error ends in EchoError instead of reaching the caller.
    ''' </summary>
    Public Sub CaseCopyNew(Optional ByVal closeOldAfterCopy As Boolean = False)
        Dim bEM As Boolean

        Try

            If g_oOperator.WorkbooksCount = 0 Then Exit Sub

            Dim rtId As String
            Dim rtName As String
            Dim rcId As String
            Dim bnId As Integer
            Dim bKeepAtt As Boolean
            Dim baseWtId As String
            Dim baseWcId As String
            Dim workSection As String
            Dim strOrderStep As String
            Dim nextWts As String
            Dim nextWfts As String
            Dim nextUsers As String
            Dim book As Excel.Workbook
            Dim oldCase As XlCaseBook

            ' The old case is captured before CaseNew and RegNewBook_ run, because the code
            ' afterwards reads the new case from m_oActBook.
            oldCase = m_oActBook
            rtId = oldCase.RtId
            rtName = oldCase.RtName

            ' Without a report type id no new case can be requested, so the method stops here.
            If rtId = "" Then Exit Sub

            '新建案件文档

            Dim parentId As String
            Dim xlBk As XlCaseBook
            Dim caseId As String

            caseId = ""
            parentId = ""
            rcId = ""
            baseWcId = ""
            baseWtId = ""
            bnId = 0
            strOrderStep = ""
            nextUsers = ""
            nextWfts = ""
            nextWts = ""
            workSection = ""
            '==================================
            bKeepAtt = False
            ' Server-side creation of the case. Its outputs (caseId, rcId, bnId, step, next users
            ' and work sections) drive registration, Show and the caption below. On failure the
            ' error is echoed and the method returns before anything is registered.
            If Not g_oEMnew.CaseNew(rtId, caseId, rcId, baseWcId, baseWtId, bnId, _
                strOrderStep, nextUsers, nextWfts, nextWts, workSection, bKeepAtt, 0, "", False) Then
                ErrorControl.EchoError(AppInstance.ExcelAppHwnd, g_oEMnew.ErrNumber, g_oEMnew.ErrDescription, "", True, False)
                Exit Sub
            End If

            ' This is taken before openBook changes the active workbook, so it is the source
            ' workbook that CopyData receives alongside the newly active one.
            book = m_oXl.ActiveWorkbook

            ' Example: closing an old case whose BannerId is 3 passes 3 to RegNewBook_, while a
            ' plain copy passes -1.
            Dim openBookId As Integer = IIf(closeOldAfterCopy, oldCase.BannerId, -1)
            RegNewBook_(CESEnum_BookType.BkCase, caseId, rtId, rtName, False, nextUsers, rcId, True, baseWcId, bnId, strOrderStep, baseWtId, False, False, False, False, False, 1, False, True, Nothing, False, openBookId, False, False)

            g_oOperator.openBook(DBHelper.GetKKWkDir(g_newConnState, ""), caseId, CESEnum_BookType.BkCase)
            ' A freshly opened book without a FullName gets caseId as its name and is added to
            ' m_oBooks, so later lookups by name can find it.
            If String.IsNullOrEmpty(m_oActBook.FullName) Then
                m_oActBook.FullName = caseId
                m_oBooks.Add(m_oActBook)
            End If
            g_oOperator.CacheActiveCell()
            InitOperatorBookProp(CESEnum_BookType.BkCase)
            bindShapeAction()

            xlBk = m_oActBook
            ' A non-empty rcId is passed to Show as True. If Show fails, the error is raised to
            ' the outer Catch, so no data is copied and the old case is not closed.
            If Not xlBk.Show(nextWfts, nextWts, workSection, False, rcId <> "", _
                False, g_oHome.WorkSectionPromptStyle, False) Then
                Err.Raise(xlBk.ErrNumber, Description:=xlBk.ErrDescription)
            End If

            bEM = False
            Try
                bEM = g_oOperator.EnableEvent(False)
                ' Events stay off for the whole copy and are turned back on in Finally only when
                ' EnableEvent(False) returned True. An exception from CopyData or
                ' SetFormControlValue is passed on to the outer handler, so the caption,
                ' closing of the old case and auto-save are skipped.
                Call CopyData(oldCase, book, xlBk, m_oXl.ActiveWorkbook, True)
                xlBk.SetFormControlValue()
            Catch ex As Exception
                Throw
            Finally
                If bEM Then g_oOperator.EnableEvent(True)
            End Try

            ' The caption is built from the report type name and whether the case has a banner
            ' (bnId not 0).
            g_oOperator.SetWinCaption(BookCaption_(CESEnum_BookType.BkCase, _
                rtName, _
                False, True, _
                bnId <> 0, _
                 False, False, ""), False)

            ' The old case is closed by its own FullName, and only after the copy and the caption
            ' update have run without throwing.
            If closeOldAfterCopy Then
                Me.CloseBook(oldCase.FullName, True, False, False, oldCase.FileName)
            End If

            AutoSaveAfterFill()

        Catch ex As Exception
            ' Inside a Catch block VB fills Err from the caught exception, so its number and
            ' message reach EchoError.
            ErrorControl.EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, Err.Source, True, False)
        End Try
    End Sub
    '复制案件
    Public Function CaseSaveAs( _
        ByVal filePath As String, _
        ByVal rtId As String, _
         ByVal rtName As String, _
        ByRef nextWfts As String) As String

        ' Imports the file at filePath as a new case of report type rtId. The case is created on
        ' the server, the file is opened and saved into the case's working directory, its fields
        ' are refreshed, and the case is saved with the chosen next workflow steps. Returns "" on
        ' success, otherwise the error or cancel message. nextWfts is ByRef: a caller passing ""
        ' may get back the list from the dialog, and gets "" after cancelling.
        Dim xlBk As XlCaseBook = Nothing
        Dim errMsg As String = ""
        Dim caseId As String = ""
        Dim sheetNamePattern As String = ""
        Dim nextUsers As String = ""
        Dim strOrderStep As String = ""
        Dim rcId As String = ""
        Dim baseWtId As String = ""
        Dim baseWcId As String = ""
        Dim bnId As Integer = 0
        Dim newCaseWfts As String = ""
        Dim strXml As String = ""
        Dim bKeepAtt As Boolean
        Dim espacks As String = ""
        Dim nextWftsList As String = ""
        Dim choice As CESEnum_SaveChoice

        Dim bCancelCase As Boolean
        Dim bCanceled As Boolean
        Dim bSubmit As Boolean
        Dim bSaveLocal As Boolean
        Dim bShowMsg As Boolean

        Try
            ' A failure here returns its message at once. Nothing has been registered yet, so the
            ' cleanup after End Try is skipped because there is nothing to close.
            If Not g_oEMnew.CaseNew( _
                rtId, caseId, rcId, baseWcId, baseWtId, bnId, _
                strOrderStep, nextUsers, newCaseWfts, strXml, espacks, bKeepAtt, 0, "", False) Then
                errMsg = g_oEMnew.ErrDescription
                Return errMsg
            End If

            RegNewBook_(CESEnum_BookType.BkCase, caseId, rtId, rtName, False, nextUsers, _
                                    rcId, True, baseWcId, bnId, strOrderStep, baseWtId, False, False, False, False, False, _
                                    1, False, True, Nothing, False, -1, False, False)

            xlBk = m_oActBook
            ' The source file is opened as a general book, then saveBook writes the opened content
            ' under the new case's FullName in the case's KK working directory.
            g_oOperator.openBook("", filePath, CESEnum_BookType.BkGeneral)

            If Not g_oOperator.saveBook(DBHelper.GetKKWkDir(g_newConnState, xlBk.KK), xlBk.FullName, "", _
                    sheetNamePattern, False, 0) Then
                errMsg = ResourceControl.LoadResString("R61304", "导入失败")
                ' GoTo ExitPoint leaves the Try block but still reaches the shared cleanup after
                ' End Try, which closes the case book.
                GoTo ExitPoint
            End If
            ' The case is kept under the name it was saved as (caseId was its key), so that closing it finds it.
            m_oBooks.ChgKey(caseId, xlBk.FullName)

            xlBk.RefreshFieldWithFile(False, True)
            xlBk.ProtectBook(0)
            xlBk.UnProtectBook(False)

            ' espacks is filled by CaseNew. When it is empty, the fields keep the values just read
            ' from the file.
            If Len(espacks) > 0 Then
                xlBk.ShowDataOnFlds(espacks, True, False, False)
            End If

            bSubmit = True
            bShowMsg = False
            ' Only cases with a banner write next-step actors to the local DB and ask the server
            ' for the possible next steps. Otherwise nextWftsList stays empty and the choice
            ' dialog is skipped.
            If bnId <> 0 Then
                If Not xlBk.FldNextWftActorToLocalDB(bnId, rcId, xlBk.KK) Then
                    errMsg = ResourceControl.LoadResString("R61304", "导入失败")
                    GoTo ExitPoint
                End If

                If Not g_oEMnew.CheckNextWfts(xlBk.KK, rtId, rcId, baseWtId, bnId, nextWftsList) Then
                    errMsg = g_oEMnew.ErrDescription
                    GoTo ExitPoint
                End If

            End If

            ' The save-choice dialog appears only when next steps exist and the caller preselected
            ' none. Example: bnId 5, CheckNextWfts returns a list and nextWfts is "", so the
            ' dialog opens. A caller passing a non-empty nextWfts skips it, and that value goes to
            ' Save.
            If Len(nextWftsList) > 0 AndAlso nextWfts = "" Then
                bSaveLocal = xlBk.SaveLocal

                m_bShowDialog = True
                ' From here caseId carries the local file name. It is seeded from LocalFileName
                ' when that is set, passed to the dialog, stored back into LocalFileName, and
                ' later given to Save.
                If xlBk.LocalFileName <> "" Then caseId = xlBk.LocalFileName
                CMControl.CaseSaveChoice(rtId, rtName, bnId, nextWftsList, bSaveLocal, _
                    caseId, xlBk.FileFormat, xlBk.WiIsReadOnly, _
                    choice, False, xlBk.NextWftsUsers)
                xlBk.LocalFileName = caseId
                nextWfts = nextWftsList
                Me.m_bShowDialog = False

                ' Both the backup choice and the cancel choice end up as bCanceled, because
                ' bCancelCase is folded into it just below. The drag-move choice keeps bSubmit
                ' True.
                If choice = CESEnum_SaveChoice.frmBKBackup Then
                    bCancelCase = True
                ElseIf choice = CESEnum_SaveChoice.frmBKDragMove Then
                    bSubmit = True
                ElseIf choice = CESEnum_SaveChoice.frmBKCancel Then
                    bCanceled = True
                End If

                If bCancelCase Then
                    bCanceled = True : bCancelCase = False
                End If
            Else
                xlBk.LocalFileName = caseId
            End If

            ' Cancelling clears the ByRef nextWfts so the caller sees no chosen steps, then
            ' returns the cancel message through the normal cleanup.
            If bCanceled Then
                nextWfts = ""
                errMsg = ResourceControl.LoadResString("R61305", "取消导入")
                GoTo ExitPoint
            End If

            ' PreSave_gen must succeed before Save is attempted. An empty ErrDescription falls
            ' back to the generic import-failed resource string.
            If Not xlBk.PreSave_gen(False, g_oEMnew, False, True) Then
                errMsg = IIf(xlBk.ErrDescription = "", _
                    ResourceControl.LoadResString("R61304", "导入失败"), xlBk.ErrDescription)
                GoTo ExitPoint
            End If

            Dim errorwftName As String = ""
            ' Save can succeed and still report errorwftName. CaseNeedReSave is then called with
            ' that name.
            If Not xlBk.Save(False, nextWfts, caseId, "", "", errorwftName, "", False, Nothing) Then
                errMsg = xlBk.ErrDescription
                GoTo ExitPoint
            End If
            If errorwftName <> "" Then
                CaseNeedReSave(errorwftName)
            End If


            ' A case-new message is sent only when CaseNew returned a base work case id.
            If baseWcId <> "" Then
                m_oFenvaVexOperator.SendESMsg(CESEnum_IMesop.mesopCaseNew, , , , baseWcId)
            End If

' Every GoTo ExitPoint and every caught exception arrive here, so the cleanup after End Try runs
' on all paths except the early Return.
ExitPoint:
        Catch ex As Exception
            errMsg = ex.Message
        End Try

        ' Cleanup runs whether the import succeeded or not: the big table is removed and the case
        ' book is closed by its FullName. If an exception came before xlBk was assigned, xlBk is
        ' still Nothing and both steps are skipped.
        EndShowMsg()
        If xlBk IsNot Nothing Then
            xlBk.RemoveBigTable()
        End If

        If Not xlBk Is Nothing Then
            Call CloseBook(xlBk.FullName, True, False, False, "")

        End If

        xlBk = Nothing
        CaseSaveAs = errMsg
    End Function
    Private Sub CaseSaveAsProcLinks(ByVal oldFile As String, ByVal newKk As String, _
            ByVal newRcId As String)
        ' Repoints the links of the open case stored under oldFile to newKk. It does nothing when
        ' that key is absent from m_oBooks or the book is not a case.
        Dim oldCase As XlCaseBook
        Dim xlDoc As XlBook

        If Not m_oBooks.Exists(oldFile) Then Exit Sub

        xlDoc = m_oBooks.Item(oldFile)

        If xlDoc.BookType <> CESEnum_BookType.BkCase Then Exit Sub

        oldCase = xlDoc
        oldCase.ChangeLinksToNewKK(newKk)
    End Sub


    ''' <summary>
    ''' 断开与ESJs的Connect
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Disconnect()
        ' Clears the shared g_oOperator reference that the other members in this class call into.
        g_oOperator = Nothing
    End Sub


    ''' <summary>
    ''' 在工作簿关闭时执行
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RemoveBooks()
        ' Releases every tracked book. Each case runs AfterClose and CheckIn_, each template book
        ' is checked in by RtId, and then every book is disconnected and removed.
        Dim oBk As XlBook
        Dim i As Integer

        If m_oBooks.Count() = 0 Then Exit Sub

        Dim oCaseBk As XlCaseBook
        Dim oTmpCheck As cTmpRepo

        oBk = Nothing

        ' One repository connection is opened before the loop and reused for every template
        ' check-in, whether or not any template books are present.
        oTmpCheck = New cTmpRepo
        oTmpCheck.Connect(g_newConnState, "", "")

        ' The loop counts down from Count to 1, so Remove(i) never shifts an index that is still
        ' to be visited.
        For i = m_oBooks.Count() To 1 Step -1
            oBk = m_oBooks.Item(i)

            If oBk.BookType = CESEnum_BookType.BkCase Then
                oCaseBk = oBk : oCaseBk.AfterClose()

                ' CheckIn_ runs before Remove because it reads the case from m_oBooks by this
                ' FullName.
                CheckIn_(oCaseBk.FullName)
            ElseIf oBk.BookType = CESEnum_BookType.BkTmp Then
                oTmpCheck.CheckIn(oBk.RtId)
            End If

            oBk.Disconnect()

            m_oBooks.Remove(i)
        Next
    End Sub

    ''' <summary>
    ''' 根据案件Id 返回案件对象
    ''' </summary>
    ''' <param name="rcId">案件Id</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetBkByRcId(ByVal rcId As String) As XlCaseBook
        ' Searches m_oBooks in order for the first case with the given RcId. When none matches,
        ' the result is never assigned and Nothing is returned.
        Dim oBk As XlBook
        Dim oCsBk As XlCaseBook

        For Each oBk In m_oBooks
            If oBk.BookType = CESEnum_BookType.BkCase Then
                oCsBk = oBk
                If oCsBk.RcId = rcId Then
                    GetBkByRcId = oCsBk
                    Exit Function
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Closes out one tracked book by key; unknown keys are ignored. A case runs AfterClose, drops
    ''' its scheduled exec and timed-save entries and is checked in. A template is checked in by
    ''' RtId. The key is then removed.
    ''' </summary>
    Private Sub RemoveCaseBook(ByVal key As String)
        If m_oBooks.Exists(key) Then
            Dim oBk As XlBook = m_oBooks.Item(key)
            If oBk.BookType = CESEnum_BookType.BkCase Then
                Dim oCaseBk As XlCaseBook = oBk
                oCaseBk.AfterClose()
                If oCaseBk.HasExecTime Then
                    Dim execTime As Date = oCaseBk.ExecTime
                    RemoveOnTime(execTime, oCaseBk.FullName)
                End If
                If oCaseBk.HasExecTimingSave Then
                    Dim timingSaveTime As Date = oCaseBk.ExecTimeTimingSave
                    RemoveTimingSaveOnTime(timingSaveTime, oCaseBk.FullName)
                End If
                ' CheckIn_ must run before Remove because it looks the case up in m_oBooks by this
                ' key.
                CheckIn_(key)
            ElseIf oBk.BookType = CESEnum_BookType.BkTmp Then
                Dim oTmpCheck As New cTmpRepo
                oTmpCheck.Connect(g_newConnState, "", "")
                oTmpCheck.CheckIn(oBk.RtId)
            End If
            m_oBooks.Remove(key)
        End If
    End Sub


    ''' <summary>
    ''' 关闭案件时，该案件被占的用户自增码自动释放
    ''' </summary>
    ''' <param name="fileName"></param>
    Private Sub CheckIn_(ByVal fileName As String)
        ' Errors from either check-in are echoed here and not raised, so callers such as
        ' RemoveBooks still go on to disconnect and remove the book.
        On Error GoTo ErrorHandler

        Dim ocase As XlCaseBook
        Dim rcId As String, wiId As String

        ocase = m_oBooks.Item(fileName)

        rcId = ocase.RcId
        wiId = ocase.WiId

        ' Read-only cases skip both steps. For writable cases the server check-in comes first,
        ' then the ordered auto-ids held by this session for rcId and wiId are freed. A failed
        ' server check-in jumps to the handler and the ids are not freed.
        If Not ocase.IsReadonly Then
            If Not g_oEMnew.CheckIn(rcId, wiId, False, True) Then
                Call Err.Raise(g_oEMnew.ErrNumber, _
                    Description:=g_oEMnew.ErrDescription)
            End If

            Dim db As New ESStdAutoIdRepo
            db.Connect(g_newConnState, "", "")
            If Not db.FreeOrdered(rcId, wiId, g_newConnState.loginInfo.sesId, Nothing) Then
                Err.Raise(db.ErrNumber, , db.ErrDescription)
            End If
        End If

        ocase = Nothing

        Exit Sub
ErrorHandler:
        ErrorControl.EchoError(AppInstance.ExcelAppHwnd, Err.Number(), Err.Description(), Err.Source(), True, False)
    End Sub

    ''' <summary>
    ''' 关联相关文档
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CaseRelaDocs()
        ' Opens the related-documents dialog for the active case only, with m_bShowDialog set
        ' while it is open. A caller object it returns is stored on the case; Nothing leaves the
        ' previous one in place.
        Dim ActBook As XlCaseBook
        Dim caxCaller As Object

        If m_oActBook Is Nothing Then Exit Sub

        If m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub

        ActBook = m_oActBook

        caxCaller = Nothing
        m_bShowDialog = True

        m_oFenvaVexOperator.CaseRelaDocs(ActBook.RcId, ActBook.RtName, caxCaller)

        m_bShowDialog = False
        If Not (caxCaller Is Nothing) Then
            ActBook.m_oCaxCaller = caxCaller
        End If
    End Sub

    ''' <summary>
    ''' An empty or null fileName returns the active book, and a name not in m_oBooks returns
    ''' Nothing.
    ''' </summary>
    Private Function GetBook(Optional ByVal fileName As String = "") As XlBook
        Dim bk As XlBook = Nothing

        If String.IsNullOrEmpty(fileName) Then
            bk = m_oActBook
        Else
            If m_oBooks.Exists(fileName) Then
                bk = m_oBooks.Item(fileName)
            End If
        End If

        GetBook = bk

        bk = Nothing
    End Function


    ''' <summary>
    ''' 下一页，只对案件有效
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub NextPage()
        ' A new or changed case is saved first, with NeedRestoreWorkBench cleared, and only then
        ' does the banner move forward. ViewOnly is read before that save. A negative BannerId
        ' skips the move.
        If m_oActBook Is Nothing Then Exit Sub
        If m_oActBook.BookType = CESEnum_BookType.BkCase Then
            Dim xlBk As XlCaseBook
            Dim ViewOnly As Boolean

            xlBk = m_oActBook
            ViewOnly = xlBk.IsReadonly

            If xlBk.IsNew OrElse xlBk.Changed() Then
                xlBk.NeedRestoreWorkBench = False
                Call CaseSave_(True, True, False, False, False, False)
            End If

            If xlBk.BannerId >= 0 Then
                m_oFenvaVexOperator.NextPage(xlBk.BannerId, ViewOnly)
            End If

            xlBk = Nothing
        End If
    End Sub

    ''' <summary>
    ''' 上一页，只对案件有效
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PrevPage()
        ' Same sequence as NextPage, moving the banner backwards.
        If m_oActBook Is Nothing Then Exit Sub
        If m_oActBook.BookType = CESEnum_BookType.BkCase Then
            Dim xlBk As XlCaseBook
            Dim ViewOnly As Boolean

            xlBk = m_oActBook
            ViewOnly = xlBk.IsReadonly

            If xlBk.IsNew OrElse xlBk.Changed() Then
                xlBk.NeedRestoreWorkBench = False
                Call CaseSave_(True, True, False, False, False, False)
            End If

            If xlBk.BannerId >= 0 Then
                m_oFenvaVexOperator.PrevPage(xlBk.BannerId, ViewOnly)
            End If

            xlBk = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Opens the picker for the active field's fill standard. It first makes sure ActF and ActT
    ''' describe the field under the current selection, then takes the control type from the
    ''' requested stdName or from the field's own standards, and finally opens the tree, list,
    ''' info-collection, sign or OCR popup. With checkAutoPopup set, a standard whose AutoPopup
    ''' setting blocks automatic opening ends the method quietly.
    ''' </summary>
    Private Sub CasePopStd_(Optional ByVal stdName As String = "", Optional ByVal checkAutoPopup As Boolean = False)
        Dim rng As XlRng
        Dim recalBounds As Boolean
        Dim r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer
        Dim ok As Boolean
        Dim fld As XlField = Nothing
        Dim tbl As XlTable = Nothing
        Dim fldStds As ESFillStds
        Dim bDropdown As Boolean
        Dim ctlType As CESxlEnum_ctlType


        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then
            Exit Sub
        End If

        ' The cached ActF is recomputed when it is missing, is on another sheet, or has a top-left
        ' corner different from the selection's. Example: ActF at row 4, column 3 on the active
        ' sheet with the selection starting there keeps the cache; a selection starting at row 5
        ' forces CheckCellInFld.
        With CType(m_oActBook, XlCaseBook)
            If .ActF Is Nothing Then
                recalBounds = True
            Else
                rng = .ActF.Rng
                If rng.sheetIdx <> g_oOperator.activeSheetId Then
                    recalBounds = True
                Else
                    Call XlFunc.RngBound(g_oOperator.selection, r1, c1, r2, c2, "")
                    If rng.r1 <> r1 Or rng.c1 <> c1 Then
                        recalBounds = True
                    End If
                End If
                rng = Nothing
            End If

            If recalBounds Then
                ' r1 is still 0 when the bounds were not read above (no ActF, or another sheet),
                ' so they are computed here. Otherwise the values from the earlier RngBound are
                ' reused.
                If r1 = 0 Then
                    'operator.selection 可能为多区域
                    Call XlFunc.RngBound(g_oOperator.selection, r1, c1, r2, c2, "")
                End If
                ok = .CheckCellInFld(g_oOperator.activeSheetId, r1, c1, r2, c2, fld, 0, tbl, False, False, Nothing)
                If ok Then
                    .ActT = tbl
                    .ActF = fld
                Else
                    .ActT = Nothing
                    .ActF = Nothing
                End If
            End If

            fld = .ActF
            If fld Is Nothing Then Exit Sub

            ctlType = fld.CtlType

            bDropdown = False

            ' An explicit stdName is looked up by name, and its StdType sets the control type; an
            ' unknown name or an unmapped type raises 24556. If the name equals the field's
            ' current standard and the field is not manual-select, stdName is cleared and the
            ' field's configured control type is used.
            If Len(stdName) > 0 Then
                '要选择的标准与当前的标准不同，或是用户设置的类型与实际的类型不同
                If stdName <> fld.stdName OrElse ctlType = CESxlEnum_ctlType.CTRL_TYPE_MANUAL_SELECT Then
                    fldStds = New ESFillStds
                    fldStds = SimpleQry.GetFillStds(CESEnum_StdType.stdTypeUnknown, False, 0, "", stdName)
                    If fldStds.Count = 0 Then
                        Call ErrorControl.RaiseError(24556, "CasePopStd_", stdName)
                    ElseIf fldStds(0).StdType = CESEnum_StdType.stdTypeTree Then
                        ctlType = CESxlEnum_ctlType.CTRL_TYPE_TREE_VIEWER_DN
                    ElseIf fldStds(0).StdType = CESEnum_StdType.stdTypeListView Then
                        ctlType = CESxlEnum_ctlType.CTRL_TYPE_LIST_VIEWER_DN
                    ElseIf fldStds(0).StdType = CESEnum_StdType.stdFormControl Then
                        ctlType = CESxlEnum_ctlType.CTRL_TYPE_INFO_Collection
                    ElseIf fldStds(0).StdType = CESEnum_StdType.stdApproval Then
                        ctlType = CESxlEnum_ctlType.CTRL_TYPE_SIGN
                    ElseIf fldStds(0).StdType = CESEnum_StdType.stdOCRFld Then
                        ctlType = CESxlEnum_ctlType.CTRL_TYPE_OCR
                    Else
                        Call ErrorControl.RaiseError(24556, "CasePopStd_", stdName)
                    End If
                Else
                    stdName = ""
                End If
            Else
                ' Without a stdName, a field that has no standards has nothing to show.
                If fld.m_oFldStdList.Count = 0 Then Exit Sub

                If ctlType = CESxlEnum_ctlType.CTRL_TYPE_MANUAL_SELECT Then
                    Dim opcondSpec As String
                    Dim stdSpec As String
                    Dim rsRA As CLDBCommon.IESRecordset
                    Dim stdId As Integer
                    Dim stdItem As ESRtFldStd
                    Dim autoSelect As Boolean

                    ' A manual-select field picks its standard at run time. The condition spec is
                    ' expanded with current values and run through RuleAgent, and the first column
                    ' of the first row is the standard id. No rows leaves stdId at 0, which, like
                    ' an id missing from the list, clears the field's standard and exits.
                    opcondSpec = fld.opCondSpec
                    stdSpec = .RuleAgent.getRepVar(opcondSpec)
                    If .ActT.Style <> CESEnum_TabStyle.STL_VER_SubKey Then
                        autoSelect = True
                    End If
                    .Rule_GetRepVar(stdSpec, .ActT.TabId, autoSelect, .ActiveRng, True)

                    '字段取标准要考虑条件取标准，需要执行条件取标准对应的SQL
                    rsRA = .RuleAgent.ApplySimple(opcondSpec, 0, 1, "", "", "", "", Nothing, True)
                    If .RuleAgent.ErrNumber <> 0 Then
                        Call Err.Raise(.RuleAgent.ErrNumber, Description:=.RuleAgent.ErrDescription)
                    End If

                    '如果取到的标准不是此窗口的标准，则不应该弹出

                    If Not rsRA.eof Then stdId = rsRA.fields(0)
                    stdItem = fld.m_oFldStdList.ItemById(stdId)
                    If stdItem Is Nothing OrElse stdItem.StdId = 0 Then
                        fld.StdType = 0
                        fld.stdName = ""
                        Exit Sub
                    End If
                    With stdItem
                        If .StdType = CESEnum_StdType.stdTypeListView AndAlso .DropdownMode Then
                            bDropdown = True
                            CasePopIco(.StdName, "Dropdown_16")
                        End If

                        ' AutoPopup -1 opens automatically only when the user option UseTreeObj is
                        ' on, and 0 never opens automatically. Any other value lets the popup go
                        ' ahead.
                        If checkAutoPopup Then
                            If .AutoPopup = -1 AndAlso Not g_oUserOpt.UseTreeObj Then
                                Exit Sub
                            ElseIf .AutoPopup = 0 Then
                                Exit Sub
                            End If
                        End If
                        ' The field's standard settings are copied from the chosen item only when
                        ' its name or type differs, and stdObject is cleared at the same time.
                        If .stdName <> fld.stdName OrElse .StdType <> fld.StdType Then
                            With stdItem
                                fld.StdType = .StdType
                                fld.stdName = .StdName
                                ' StdFilter acts as a flag here: the filter spec is copied into
                                ' StdFilter only when it is set, otherwise StdFilter becomes an
                                ' empty string.
                                fld.StdFilter = If(.StdFilter, .StdFilterSpec, "")
                                fld.StdFilterSpec = .StdFilterSpec
                                fld.StdMia = (.StdMia OrElse .BarcodeMia)
                                fld.listGrpSpec = .ListGrpSpec
                                fld.TreeSeparateFill = .TreeSeparateFill
                                fld.multiSel = .MultiSel
                                fld.ListFill = .ListFill
                                fld.filterNoMatch = .FilterNoMatch
                                fld.treeRtnType = .TreeRtnType
                                fld.CheckDescendant = .CheckDescendant
                                fld.SortByNode = .SortByNode
                                fld.stdObject = Nothing
                            End With
                        End If
                        If .StdType = CESEnum_StdType.stdTypeTree Then
                            ctlType = CESxlEnum_ctlType.CTRL_TYPE_TREE_VIEWER_DN
                        ElseIf .StdType = CESEnum_StdType.stdTypeListView Then
                            ctlType = CESxlEnum_ctlType.CTRL_TYPE_LIST_VIEWER_DN
                        End If
                    End With
                ElseIf ctlType = CESxlEnum_ctlType.CTRL_TYPE_TREE_VIEWER_DN _
                                OrElse ctlType = CESxlEnum_ctlType.CTRL_TYPE_LIST_VIEWER_DN Then

                    ' Tree and list fields read their settings from the first standard in the
                    ' list. Dropdown mode is detected only when checkAutoPopup is set, so a call
                    ' without it opens the regular list.
                    If checkAutoPopup Then
                        With fld.m_oFldStdList.Item(0)
                            If ctlType = CESxlEnum_ctlType.CTRL_TYPE_LIST_VIEWER_DN AndAlso .DropdownMode Then
                                bDropdown = True
                                CasePopIco(.StdName, "Dropdown_16")
                            End If
                            If .AutoPopup = -1 AndAlso Not g_oUserOpt.UseTreeObj Then
                                Exit Sub
                            ElseIf .AutoPopup = 0 Then
                                Exit Sub
                            End If
                        End With
                    End If
                End If
            End If

            ' Dropdown lists are shown through g_oXlMain.Invoke with a callback. The sign and OCR
            ' popups also need login feature levels of at least 5 and 7. Anything else reports
            ' error 24557 with the field name.
            If ctlType = CESxlEnum_ctlType.CTRL_TYPE_TREE_VIEWER_DN Then
                Call CasePopTree_(stdName)
            ElseIf ctlType = CESxlEnum_ctlType.CTRL_TYPE_LIST_VIEWER_DN Then
                If bDropdown Then
                    Call g_oXlMain.Invoke(New SendOrPostCallback(Sub(state) TipPopList(stdName)), Nothing, True)
                Else
                    Call CasePopList_(stdName)
                End If
            ElseIf ctlType = CESxlEnum_ctlType.CTRL_TYPE_INFO_Collection Then
                Call CasePopInfoCollection_()
            ElseIf ctlType = CESxlEnum_ctlType.CTRL_TYPE_SIGN AndAlso g_newConnState.loginInfo.feature >= 5 Then
                CasePopSign_()
            ElseIf ctlType = CESxlEnum_ctlType.CTRL_TYPE_OCR AndAlso g_newConnState.loginInfo.feature >= 7 Then
                CasePopOCR_(fld.stdName)
            Else
                Call ErrorControl.EchoError(AppInstance.ExcelAppHwnd, 24557, ErrorControl.ErrMsg(24557, fld.FldName), "", True, False)
            End If
            ' AutoSaveAfterFill runs after whichever branch was taken, including the 24557 error
            ' branch.
            AutoSaveAfterFill()
        End With
    End Sub
End Class
