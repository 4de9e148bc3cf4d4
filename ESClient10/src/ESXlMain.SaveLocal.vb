' Partial ESXlMain members act on the active case workbook held in m_oActBook: they save it as a
' temporary draft or as a local file copy, fill it from XML passed on the command line, close and
' reopen it for editing or after an undo, delete the picture in the active cell, and attach
' template actions to ranges or shapes. Most members reach Excel through g_oOperator and connect
' repository objects with g_newConnState before use. Changes are bracketed by unprotecting the
' book or disabling events, and that state is restored afterwards. Invoke routes callbacks through
' SyncContext and defers them while Excel is in cell-edit mode.
Imports ESBasic
Imports ESBasic.Global
Imports ESBasic.Helpers
Imports ESFramework10.Common
Imports ESFramework10.BusinessFacade
Imports ESFramework10.ObjectImp
Imports ESFramework10.ObjectImp.EngineImp
Imports ESFramework10.Interface
Imports ESFramework10.BaseModule.ExcelCommon
Imports System.Threading
Imports EsXlUI
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Xml
Imports System.IO
Imports System.Windows.Forms


Imports System.Runtime.InteropServices

Partial Public Class ESXlMain

#Region "Properities"

#End Region

#Region "私有函数，过程"
    '//采集指纹
    Private Sub GatherFpTmp()

        ' Only a case workbook can capture a fingerprint template; with no active book or any
        ' other book type the method does nothing.
        If m_oActBook Is Nothing Then Return

        If m_oActBook.BookType <> CESEnum_BookType.BkCase Then Return
        ' Any error jumps to L1, which reports it and resumes at L0, so the protection and refresh
        ' restore below runs whether or not the capture succeeded.
        On Error GoTo L1
        Dim oActBook As XlCaseBook = m_oActBook
        oActBook.DisableRefresh()
        oActBook.UnProtectBook(False)
        ' m_bShowDialog stays True only while the capture dialog is up and is cleared again on the
        ' common exit path at L0.
        m_bShowDialog = True
        oActBook.GetFingerTemplate()
L0:
        ' Errors during cleanup are ignored here so that they cannot loop back into the L1
        ' handler.
        On Error Resume Next
        If oActBook IsNot Nothing Then oActBook.ProtectBook(0)
        If oActBook IsNot Nothing Then
            oActBook.EnableRefresh()
        Else
            g_oOperator.screenRefresh(True)
        End If

        m_bShowDialog = False
        Return

L1:
        ErrorControl.EchoError(Err.Number, Err.Description, "GatherFpTmp", True, 0)
        ' Resume clears the pending error and continues at the cleanup label instead of leaving
        ' the Sub with the book unprotected.
        Resume L0
    End Sub



    '//保存临时档，成功则返回true
    Private Function SaveTemp(Optional ByRef errMsg As String = "", Optional thenClose As Boolean = False, Optional saveChoice As Boolean = True, Optional askfillNext As Boolean = True) As Boolean
        Dim oCaseBook As XlCaseBook = m_oActBook
        Dim oWft As New cWfTask
        Dim oWiRepo As New cWorkflowRepo
        oWiRepo.Connect(g_newConnState, "", "")

        '//表单或任务已归档或者锁定只读的表单不能保存临时档
        If oCaseBook.IsReadonly OrElse oCaseBook.WiId = "" Then
            errMsg = ResourceControl.LoadResString("R24579")  '//抱歉，任务已归档，不能保存临时档，如有需要请联系相关业务人员进行退回。
            Return False
        End If

        ' A Nothing task means the lookup failed, and the repository's own error text is passed
        ' back to the caller.
        oWft = oWiRepo.GetOneTask(oCaseBook.WftId, False)
        If oWft Is Nothing Then
            errMsg = oWiRepo.ErrDescription
            Return False
        End If
        If oWft.Flag = CESEnum_wftaskCoManner.Vote Then  '//被投票的任务不能保存临时档
            errMsg = ResourceControl.LoadResString("R24580") '"投票任务不能保存临时档。"
            Return False
        End If
        ' A step that forbids drafts reuses the same resource message as the archived case.
        If oWft.NoTempSave Then  '//如果环节不允许保存草稿则提示
            errMsg = ResourceControl.LoadResString("R24579")  '//抱歉，任务已归档，不能保存临时档，如有需要请联系相关业务人员进行退回。
            Return False
        End If

        ' The save is delegated only after all checks pass; its Boolean becomes the result, and
        ' errMsg is left untouched on this path.
        Return CaseSave_(thenClose, saveChoice, True, askfillNext, False, False)
    End Function

    Private Sub BeginShowMsg(ByVal msg As String)
        EsXlUI.CMControl.BeginShowMsg(msg)
    End Sub
    Private Sub EndShowMsg()
        EsXlUI.CMControl.EndShowMsg()
    End Sub
    Private Sub EchoMsgInExcel(ByVal msg As String, Optional icon As System.Windows.Forms.MessageBoxIcon = System.Windows.Forms.MessageBoxIcon.Information)
        ErrorControl.EchoMsg(msg, MessageBoxButtons.OK, ResourceControl.LoadResString("R14"), icon, MessageBoxDefaultButton.Button1)
    End Sub

    ''' <summary>
    ''' Button2 is the default, so pressing Enter picks the second button unless the caller
    ''' overrides it.
    ''' </summary>
    Private Function EchoQuestionInExcel(ByVal msg As String, ByVal buttons As MessageBoxButtons, Optional defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button2) As System.Windows.Forms.DialogResult
        Return ErrorControl.EchoMsg(msg, buttons, ResourceControl.LoadResString("R14"), MessageBoxIcon.None, defaultButton)
    End Function



#End Region

#Region "Public 函数，过程"

    ''' <summary>
    ''' With no filePath the user is asked for a target and a success message is shown; with a
    ''' filePath it saves silently. The copy is saved first and converted afterwards if the target
    ''' extension needs a different format.
    ''' </summary>
    Public Sub SaveLocal(Optional filePath As String = "") '保存到本地
        Dim bSetFormFieldDirty As Boolean
        Dim oCaseBook As XlCaseBook = m_oActBook
        Try
            '//savelocal 需要unprotect，如果是手动打开的，可以不unprotect
            '//获取文件名
            Dim sFile As String
            If String.IsNullOrEmpty(filePath) Then
                ' This overload takes the book's format and yields the chosen path; an empty
                ' result is treated as cancel.
                sFile = SaveLocal(m_oActBook.FileFormat)
            Else
                sFile = filePath
            End If
            If String.IsNullOrEmpty(sFile) Then
                Return
            End If
            ' An existing target is removed first because File.Copy further down does not
            ' overwrite.
            If File.Exists(sFile) Then
                File.Delete(sFile)
            End If

            '//将a_(celname).xls文件复制为(celName).xls
            '//源文件名称
            Dim sSourcePath As String
            Dim sKkWkDir = DBHelper.GetKKWkDir(g_newConnState, oCaseBook.KK)
            ' By default the copy is written beside the KK working files with an "a_" prefix, e.g.
            ' work dir "D:\w" and FileName "X.xls" give "D:\w\a_X.xls".
            sSourcePath = sKkWkDir & "\" & "a_" & oCaseBook.FileName
            ' When the target extension maps to the book's own format, the copy is written
            ' straight to the target and the conversion step is skipped.
            If GetFileFormat(Path.GetExtension(sFile)) = m_oActBook.FileFormat Then
                sSourcePath = sFile
            End If
            ' If the template forbids unprotected local copies and the book is protected, the copy
            ' must be saved protected: a manually unprotected book is protected for the copy and
            ' then unprotected again.
            If oCaseBook.TmpProp.LocalUnprotect = False AndAlso oCaseBook.TmpProp.ProtectType <> CESEnum_ProtectType.NotProtected Then
                If oCaseBook.ManualUnProtected Then
                    oCaseBook.ProtectBook(0)
                End If
                g_oOperator.ActiveWorkbook.SaveCopyAs(sSourcePath)
                If oCaseBook.ManualUnProtected Then
                    oCaseBook.UnProtectBook(True)
                End If
            Else
                ' Otherwise the copy is saved unprotected; bSetFormFieldDirty records that this
                ' method did the unprotecting, so the Finally block can protect the book again.
                If oCaseBook.ManualUnProtected = False Then
                    oCaseBook.UnProtectBook(True)
                    bSetFormFieldDirty = True
                End If
                g_oOperator.ActiveWorkbook.SaveCopyAs(sSourcePath)
            End If

            If sSourcePath <> sFile Then
                ' Conversion path: the prefixed copy is opened, saved in the target's format, and
                ' closed.
                g_oOperator.openBook(sKkWkDir, sSourcePath, CESEnum_BookType.BkCase)
                g_oOperator.saveBook(sKkWkDir, "", "", "", False, GetFileFormat(Path.GetExtension(sFile)))
                g_oOperator.CloseBook(True, False, "")
                ' The converted file is expected to keep the source name with the new extension,
                ' e.g. "D:\w\a_X.xls" saved as ".xlsx" is read from "D:\w\a_X.xlsx" and copied to
                ' sFile.
                File.Copy(sSourcePath.Substring(0, sSourcePath.LastIndexOf(".")) + Path.GetExtension(sFile), sFile)
                File.Delete(sSourcePath)                                '//删除源文件文件a_XX.xls
                File.Delete(sSourcePath.Substring(0, sSourcePath.LastIndexOf(".")) + Path.GetExtension(sFile)) '//删除界面上的本地文件 XX.xls
                ' Opening and closing the temporary book can clear m_oActBook, so the saved case
                ' book is put back and activated again.
                If m_oActBook Is Nothing Then
                    m_oActBook = oCaseBook
                    ActiveActBook(True)
                End If
            End If

            '//2014-4-1，写保存到本地的日志
            Dim sActtxt, sContext As String
            sActtxt = ResourceExternal.LoadResString("R28634", "存本地")  '//saveLocal
            sContext = sActtxt
            DBHelper.LogAction(g_newConnState, sActtxt, sContext, oCaseBook.RtId, oCaseBook.RcId, oCaseBook.WiId, CESEnum_LogType.Caseaction)

            ' Only the interactive path confirms success; callers that pass a path get no message.
            If String.IsNullOrEmpty(filePath) Then
                ErrorControl.EchoMsg(AppInstance.ExcelAppHwnd, ResourceControl.LoadResString("R28238", "保存成功"))
            End If
            Return
        Catch ex As Exception
            ErrorControl.EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, Err.Source, True, False)
            Return
        Finally
            ' Runs on success and on error alike, and protects the book again only when this
            ' method removed its protection.
            If bSetFormFieldDirty Then
                oCaseBook.ProtectBook(0)
            End If
        End Try
    End Sub


    ''' <summary>
    ''' The match is exact and case-sensitive: ".XLSX", an empty string or any other extension all
    ''' fall through to xls.
    ''' </summary>
    Private Function GetFileFormat(ByVal format As String) As CESEnum_fileFormat
        Select Case format
            Case ".xlsx"
                Return CESEnum_fileFormat.xlsx
            Case ".xlsm"
                Return CESEnum_fileFormat.xlsm
            Case ".xlsb"
                Return CESEnum_fileFormat.xlsb
            Case Else
                Return CESEnum_fileFormat.xls
        End Select

    End Function

    ''' <summary>
    ''' 根据CMD传来的已经序列化好的xml文本填入当前表单
    ''' </summary>
    Public Sub FillDataByCmdLogin(ByVal datasNode As String)
        Dim xdoc As New XmlDocument

        ' Malformed text makes LoadXml throw before the book is touched.
        xdoc.LoadXml(datasNode)
        FillDataByCmdLogin(xdoc.DocumentElement)
    End Sub

    ''' <summary>
    ''' 根据CMD传来的已经序列化好的xml文本填入当前表单
    ''' </summary>
    ''' <param name="datasNode">格式如下：
    '''  <tbls><table></table></tbls>
    '''  <values><field></field></values>
    ''' </param>
    ''' <remarks></remarks>
    Private Sub FillDataByCmdLogin(ByVal datasNode As XmlElement)
        Dim bEvent As Boolean = False
        Dim b As Boolean
        Try
            Dim oActBook As XlCaseBook = m_oActBook
            ' Order matters: the data goes into the local store first, then the book is
            ' unprotected and events are turned off so that showing the values fires no handlers.
            oActBook.SaveNodeData2LocalDB(datasNode)
            b = UnProtectBook("", False)
            bEvent = g_oOperator.EnableEvent(False)
            oActBook.ShowDataOnOpenCase_()
            Return
        Catch ex As Exception
            ' The error is rethrown as a plain Exception that carries only the original message.
            Throw New Exception(ex.Message)
        Finally
            ' Each setting is restored only if the call above reported a change, so a failure
            ' before those calls leaves protection and events as they were.
            If b Then ProtectBook("")
            If bEvent Then g_oOperator.EnableEvent(True)
        End Try


    End Sub

    '//修改表单
    Private Sub CaseEdit()
        Dim oActBook As XlCaseBook = m_oActBook
        Dim oCs As New cRepCaseRepo
        oCs.Connect(g_newConnState, "", "")
        Dim IsLocked As Boolean = False
        Dim IsChanged As Boolean = False
        Dim oRcState As String = ""
        Dim actState_v As Integer = 0
        ' CheckState fills the flags by reference; only IsLocked matters to the branch below.
        oCs.CheckState(oActBook.RcId, oRcState, oRcState, IsChanged, oRcState, oRcState, IsLocked, IsChanged, actState_v)

        If IsLocked = False Then 'IsLocked 表示被锁定。
            '//没锁定，在看看用户对TMP模板的权限，
            Dim oTmpRepo As New cTmpRepo
            oTmpRepo.Connect(g_newConnState, "", "")
            Dim oUserTmpAcl As New cUserTmpAcl
            Dim sActState As String
            oTmpRepo.GetUserAuthData_(oActBook.RtId, g_newConnState.loginInfo.userId, 0, sActState, oUserTmpAcl)
            Dim oResult As DialogResult
            ' Without unlock rights no question is asked and IsLocked keeps the value CheckState
            ' gave it.
            If oUserTmpAcl.canUnLock Then
                oResult = ErrorControl.EchoMsg(ResourceControl.LoadResString("R27736", "表单已锁定，是否先解锁再打开修改？"), ErrorControl.QuestionStyle, ResourceControl.LoadResString(14)) '//表单已锁定，是否先解锁再打开修改？
                If oResult = DialogResult.Yes Then
                    ' A successful unlock sets IsLocked to True, which makes the reopen below
                    ' editable; a failure raises the repository's error and the book stays open.
                    Dim bResult As Boolean = oCs.OpenLock(oActBook.RcId, -1, -1)
                    If bResult Then
                        IsLocked = True
                    Else
                        Err.Raise(oCs.ErrNumber, , oCs.ErrDescription)
                    End If
                Else
                    ' Answering No leaves the current book open and unchanged.
                    Return
                End If
            End If
        End If

        '//指定即将打开之前，是否需要恢复工作台
        oActBook.NeedRestoreWorkBench = False
        '//先关闭当期的表单
        CloseBook(oActBook.FullName, True, False, False, "")
        ' The form is closed and reopened from its record so it opens for editing; a record still not free (IsLocked False:
        ' locked or held, and the user may not unlock it) opens read-only, as the workbench offers no 修改 on it.
        OpenCase(oActBook.RcId, Not IsLocked, "", "", False, False, Nothing, True, False, -1, False, "", True, False, False, True, False, False)
    End Sub

    '//重做
    Private Sub CaseRedo()
        Dim oActBook As XlCaseBook = m_oActBook
        Dim NextWiId As String = ""
        Dim oSaveResult As New cSaveResult
        Dim b As Boolean
        ' Delete rules run before the undo, while the book still holds the current task's data.
        oActBook.ExecRuleOnDelete()
        b = g_oEMnew.Undo(oActBook.WiId, NextWiId, NextWiId, oSaveResult, False, Nothing)
        ' A failure raises the engine's error, or a generic resource message when the engine
        ' reports error number 0.
        If b = False Then
            If g_oEMnew.ErrNumber <> 0 Then
                Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
            Else
                Err.Raise(-2147193829, , ResourceControl.LoadResString(27675))
            End If
            Return
        End If
        '//如果已经生成待重新归档文件，则重新归档
        If String.IsNullOrEmpty(oSaveResult.ReSaveRcIds) = False Then
            ' ReSaveRcIds is a comma list, e.g. "12,15" calls ResaveCase for "12" and then "15".
            Dim sa As String() = oSaveResult.ReSaveRcIds.Split(","c)
            Dim b2 As Boolean = False
            For Each rcId As String In sa
                ResaveCase(rcId, b2)
            Next
        End If

        '//指定即将打开之前，是否需要恢复工作台
        oActBook.NeedRestoreWorkBench = False
        '//先关闭当期的表单
        CloseBook(oActBook.FullName, True, False, False, "")

        ' The case is marked open with errors shown; only if that succeeds is the next task opened
        ' through DealWi with the current banner id.
        If MarkOpen(oActBook.RcId, oActBook.WiId, False, True, oActBook.EnableShareDoc, True) Then
            '//打开下一个任务,但不模拟执行打开任务的TRIGGER
            DealWi(oActBook.RcId, oActBook.WiId, CInt(m_oFenvaVexOperator.BannerId))
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the engine accepts the mark; otherwise returns False, and shows the error
    ''' only when bErr is True.
    ''' </summary>
    Friend Shared Function MarkOpen(ByVal rcId As String, ByVal wiId As String, ByVal bReadOnly As Boolean, ByVal bErr As Boolean, Optional ByRef ifReadOnly As Boolean = False, Optional withUser As Boolean = True) As Boolean
        On Error GoTo L1
        If g_oEMnew.MarkOpen(rcId, wiId, bReadOnly, ifReadOnly) = False Then
            Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
        End If
        MarkOpen = True
L0:
        Exit Function
L1:
        MarkOpen = False
        If bErr Then ErrorControl.EchoError(Err.Number, Err.Description, Err.Source, True, 0)
        Resume L0
    End Function

    Private Sub DeletePic()
        If (m_oActBook Is Nothing) Then Exit Sub
        If m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
        Dim oCase As XlCaseBook = m_oActBook
        ' Deletion applies only to a visible image field that is not a button, and only when the
        ' active cell holds a picture.
        If oCase.ActF Is Nothing Then Return
        Dim oFld As XlField = oCase.ActF
        If oFld.isHidden Then Return
        If oFld.CtlType = CESEnum_CellType.Btn Then Exit Sub
        If oFld.BaseType <> CESEnum_BaseType.controlImage Then Exit Sub
        Dim sheetId As Integer = g_oOperator.activeSheetId
        Dim rowInx As Integer = g_oOperator.activeRow
        Dim colInx As Integer = g_oOperator.activeColumn
        If g_oOperator.ActiveCellHasPic Then
            ' The cell's Value2 is passed together with its sheet, row and column so the case book
            ' can locate the picture to remove.
            oCase.DeletePic(g_oOperator.ActiveCell.Value2, sheetId, rowInx, colInx)
            '//2.维护菜单状态
            PicFldMenuChange()
        End If
    End Sub

    Private Sub PicFldMenuChange()
        Dim bHasPic As Boolean = g_oOperator.ActiveCellHasPic
        ' Both menu items follow whether the active cell still has a picture, and the invalidate
        ' calls make the ribbon redraw them.
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.ShowPic, bHasPic)
        g_oOperator.CustomUIMenuState(CESEnum_MenuPara.DeletePic, bHasPic)
        g_oOperator.invalidateToolBar()
        g_oOperator.invalidateControl(CESEnum_MenuPara.ShowPic)
        g_oOperator.invalidateControl(CESEnum_MenuPara.DeletePic)
    End Sub

    Public Sub SendESMsg(ByVal esop As CESEnum_IMesop, Optional subject As String = "", Optional body As String = "", Optional rcId As String = "", Optional wiId As String = "", Optional backWi As String = "", Optional stopSesIds As String = "")
        m_oFenvaVexOperator.SendESMsg(esop, subject, body, rcId, wiId, backWi, stopSesIds)
    End Sub

    Public Sub RefreshDMSData()
        m_oFenvaVexOperator.RefreshDMSData()
    End Sub

    Public Sub UpdateGlobalVariable()
        Dim oUserRepo As New ESUserRepo
        oUserRepo.Connect(g_newConnState, "", "")
        ' The user is reloaded from the repository, and the options, recent lists and shortcuts
        ' built from it replace the current ones.
        goUser = oUserRepo.GetOne(g_newConnState.loginInfo.userId, Nothing, True, True, True, True, Nothing)
        g_oUserOpt = goUser.Options
        g_oOperator.createCaseRecent(goUser.RecentFillTmps)
        g_oOperator.createTmpRecent(goUser.RecentDgnTmps)
        g_oOperator.createShortCut(goUser.ShortCuts)
    End Sub



    ''' <summary>
    ''' Returns True only when the callback has already run synchronously; deferred or posted calls
    ''' return False at once.
    ''' </summary>
    Public Function Invoke(callback As SendOrPostCallback, Optional state As Object = Nothing, Optional [async] As Boolean = False) As Boolean
        If g_oOperator.InEditMode Then
            '//有些是通过键盘直接触发，导致Excel处于编辑模式，可能导致对Excel的操作异常，所以延缓执行！
            Dim ha As New PubDelegate.dl_0(AddressOf WaitEditModeExit)
            ' WaitEditModeExit runs on a pool thread, and its completion calls Invoke again
            ' without the async flag, so the retry uses Send, or defers again if Excel is still
            ' editing.
            ha.BeginInvoke(Sub(ar) Invoke(callback, state), state)
            Return False
        ElseIf [async] Then
            ' Post queues the callback on the context and returns without waiting for it.
            Me.SyncContext.Post(callback, state)
            Return False
        Else
            Me.SyncContext.Send(callback, state)
            Return True
        End If
    End Function


    Public Shared Sub ReLogin()
        m_oFenvaVexOperator.ReLogin()
    End Sub

    Public Sub AutoSaveAfterFill()
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then Return
        Dim oCase As XlCaseBook = m_oActBook

        ' The save runs on a pool thread through the delegate's BeginInvoke with argument False,
        ' so filling is not blocked; EndInvoke is never called.
        If oCase.CanAutoSaveAfterFill Then
            Dim del As New Action(Of Object)(AddressOf AutoSaveCaseInBackground)
            del.BeginInvoke(False, Nothing, Nothing)
        End If
    End Sub

    Private Function GetAutoSaveFillRtfValFromLocal(ignoreFlds As String) As Dictionary(Of String, Object)
        ' Nothing is returned for non-case books, so callers must handle a missing dictionary.
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then Return Nothing
        Dim oCase As XlCaseBook = m_oActBook
        Return oCase.GetAutoSaveFillRtfValFromLocal(ignoreFlds)
    End Function

    Private Sub bindShapeAction()
        Dim shapeNames As List(Of Microsoft.Office.Interop.Excel.Shape) = New List(Of Microsoft.Office.Interop.Excel.Shape)
        ' Action keys are either field ids or Shape objects; only the Shape keys are bound to
        ' click handling.
        m_oActBook.TmpActions = LoadTmpActions()
        For Each key As Object In m_oActBook.TmpActions.Keys
            If TypeOf key Is Microsoft.Office.Interop.Excel.Shape Then
                shapeNames.Add(DirectCast(key, Microsoft.Office.Interop.Excel.Shape))
            End If
        Next
        If shapeNames.Count > 0 Then
            g_oOperator.bindShapeClick(shapeNames)
        End If
    End Sub

    ''' <summary>
    ''' 配置动作
    ''' </summary>
    Public Sub AttachAction()
        Dim isNewAct As Boolean
        Dim attachForm As frmDgn_TmpAction
        Dim objId As Integer
        Dim objType As CESEnum_TmpActObjType = CESEnum_TmpActObjType.TmplArea
        Dim action As TmpAction
        Dim objKey As Object
        Dim objName As String = ""
        isNewAct = False
        action = Nothing
        ' A selected range is identified by its defined name, e.g. "Sheet1!_ESF123" gives id 123
        ' (IndexOf plus the five characters of "!_ESF"), and is labelled "table.field". A shape is
        ' keyed by the object itself.
        If TypeOf m_oXl.Selection Is Microsoft.Office.Interop.Excel.Range Then
            objType = CESEnum_TmpActObjType.TmplArea
            objName = CType(CType(m_oXl.Selection, Microsoft.Office.Interop.Excel.Range).Name, Microsoft.Office.Interop.Excel.Name).Name
            objId = Integer.Parse(objName.Substring(objName.IndexOf("!_ESF") + 5))
            Dim oFld As ESRtField = m_oActBook.Tables.FindFld(objId)
            objName = m_oActBook.Tables.ItemById(oFld.RttId).Name & "." & oFld.Name
            objKey = objId
        Else
            Dim oShape As Microsoft.Office.Interop.Excel.Shape = CType(m_oXl.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet).Shapes.Item(m_oXl.Selection.Name)
            objType = CESEnum_TmpActObjType.DrawObj
            objId = oShape.ID
            objName = oShape.Name
            objKey = oShape
        End If

        ' An existing action is edited in place, so the ObjName and SheetName written below stay
        ' on it even if the dialog is cancelled.
        If m_oActBook.TmpActions.ContainsKey(objKey) Then
            action = m_oActBook.TmpActions.Item(objKey)
        End If
        If action Is Nothing Then
            isNewAct = True
            action = New TmpAction
            action.ObjId = objId
            action.ObjType = objType
            action.Target = ""
            action.Trigger = CESEnum_TmpActTrigger.RIGHTCLICK
        End If

        action.ObjName = objName
        action.SheetName = m_oXl.ActiveSheet.Name

        attachForm = New frmDgn_TmpAction
        If attachForm.ShowAndReturn(m_oActBook.RtId, action, GetAllSheets()) = Windows.Forms.DialogResult.OK Then
            ' A new action is added to TmpActions only when the dialog returns OK.
            If isNewAct = True Then
                m_oActBook.TmpActions.Add(objKey, action)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sheet names are listed in workbook order for the action dialog.
    ''' </summary>
    Private Function GetAllSheets() As List(Of String)
        Dim allStatus As List(Of String) = New List(Of String)
        For Each sheet As Microsoft.Office.Interop.Excel.Worksheet In m_oXl.ActiveWorkbook.Worksheets
            allStatus.Add(sheet.Name)
        Next
        Return allStatus
    End Function
#End Region

End Class
