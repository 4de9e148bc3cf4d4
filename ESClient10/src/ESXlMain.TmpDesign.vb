' Command handlers that act on the active workbook, split by its BookType: case books get date
' picking, returning a work item, row insert and delete, and rule application, while template
' books get workflow, rule, operation-group, table, field, property and save commands. Each
' handler exits at once when m_oActBook is missing or of the other type. Dialogs are wrapped by
' setting m_bShowDialog to True before they open and False after. DefineTables and DefineFlds
' first ask XlTmpBook.BeforeDefFlds whether an unsaved layout must be stored, and call TmpSave_
' before opening their designers when it must. TmpSave_ writes the workbook locally, uploads it
' through g_oEMnew.TmpSave, then stores web content, the collected template actions and the print
' settings.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports ESBASE.Const.Windows32
Imports ESBASE.Const.AppConst
Imports ESBASE.Functions.API
Imports ESBASE.Functions.PubStr
Imports ESBASE.Functions.Net
Imports ESBASE.Constant.ES
Imports ESBASE.Interface.ES
Imports ESBASE
Imports ESBASE.Interface
Imports Ocx11
Imports ESLib
Imports ESCOMMONEXCEL
Imports ES
Imports ESCOMMON
Imports ESEMNewCollection
Imports ESEMNew


Partial Public Class ESXlMain
    ''' <summary>
    ''' Picks a file into m_sFileName, which is cleared first. The comma list in filter is turned
    ''' into the dialog pattern, so "xls,xlsx" becomes "xls;*.xlsx".
    ''' </summary>
    Private Sub SelFile(ByVal filter As String)

        m_sFileName = ""
        Dim bUseESForm As Boolean
        Dim sfilter As String = Replace(filter, ",", ";*.")
        Dim bookCase As XlCaseBook = DirectCast(m_oActBook, XlCaseBook)
        ' bUseESForm is True for a table- or tree-style table whose active field is not a relation
        ' field. Otherwise it is True only when the active field is multi-valued, so the empty
        ' ElseIf keeps the default False.
        If (bookCase.ActT.Style = CESEnum_TabStyle.TB_STYLE_TABLE OrElse bookCase.ActT.Style = CESEnum_TabStyle.TB_STYLE_TREE) AndAlso _
                bookCase.ActF.StdType <> CESEnum_StdType.att_Relation Then
            bUseESForm = True
        ElseIf Not bookCase.ActF.IsMulti Then
        Else
            bUseESForm = True
        End If

        m_sFileName = EsXlUI.modFolder.SelectFileDlg(sfilter, "", True, "", DialogResult.OK, bUseESForm)
    End Sub
    ''' <summary>
    ''' Opens a date picker next to the current cell and writes the picked value back into it.
    ''' Refresh is suspended while it runs, and the hExit block restores it however the routine
    ''' ends.
    ''' </summary>
    Private Sub CasePopDate_()
		If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
		Dim bookCase As XlCaseBook = DirectCast(m_oActBook, XlCaseBook)
		On Error GoTo hErr
		Dim vDate As Object
		Dim xCurCell As Double
		Dim xbt As Double
		Dim bProtected As Boolean
		' The current cell value is read first so the picker opens on it.
		vDate = g_oOperator.value2
		bookCase.DisableRefresh()
		' Protection is lifted only before Excel 2007, and only then is it needed for placing the
		' form. The return value records whether ProtectBook must be called again afterwards.
		If Not g_oOperator.IsEqualOrGreaterExcel2007 Then bProtected = bookCase.UnProtectBook(False)
		' A zero m_fDpiX is treated as not yet measured. A temporary date form is created only to
		' pass to DpiHelper.GetDpi, and it is disposed straight after.
		If ResourceControl.m_fDpiX = 0 Then
			Dim f As New EsXlUI.frmRun_Date
			MetroFramework.DpiHelper.GetDpi(f)
			f.Dispose()
		End If
		' xCurCell and xbt start at zero. They are given here together with the DPI values, and
		' then passed to PopDate as the dialog position.
		g_oOperator.MoveFormToCellAt(xCurCell, xbt, ResourceControl.m_fDpiX, ResourceControl.m_fDpiY)
		If bProtected Then bookCase.ProtectBook()
		m_bShowDialog = True
		' When PopDate returns False, the cell is not written and keeps its old value.
		If Not EsXlUI.CMControl.PopDate(xCurCell, xbt, vDate, bookCase.ActF.TimeFmt) Then GoTo hExit
		g_oOperator.value2 = vDate
' Cleanup is shared by success, cancel and error. Resume Next stops a failure here from jumping
' back into hErr.
hExit:
		On Error Resume Next
		m_bShowDialog = False
		If Not bookCase Is Nothing Then
			bookCase.EnableRefresh()
		Else
			g_oOperator.screenRefresh(True)
		End If
		Exit Sub
hErr:
		' The error is shown against the Excel window, and then cleanup still runs through hExit.
		EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, "select date")
		Resume hExit
	End Sub
	''' <summary>
	''' Returns the current work item after a Yes confirmation, with No as the default button. It
	''' may pre-save return data, then calls BackWorkItem and re-saves the cases it lists. It
	''' notifies the affected records and finally closes the book without further prompts.
	''' </summary>
	Private Sub ReturnWi()
		If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
		If EchoQuestionInExcel(ResourceControl.LoadResString("R27725", "确定要退回吗？"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2).Equals(DialogResult.No) Then Exit Sub
        Dim bookCase As XlCaseBook
        bookCase = DirectCast(m_oActBook, XlCaseBook)
        Dim sWrittenDesc As String = ""
        Dim sReSaveRcIds As String = ""
        ' Only books flagged SaveRetData are pre-saved. A failed pre-save throws when ErrNumber is
        ' set, and otherwise ends the return quietly.
        If bookCase.SaveRetData Then
            If Not bookCase.PreSave_gen(True) Then
                If bookCase.ErrNumber Then
                    Throw New Exception("(" & bookCase.ErrNumber & ")" & bookCase.ErrDescription)
                Else
                    Exit Sub
                End If
            End If
        End If

        Dim aryReSaveRcIds() As String
        Dim result As New cSaveResult
        Dim bReturnToUp As Boolean
        Dim sReSaveRcId As String

        ' Failures here are raised as exceptions in the form "(number)description" and are not
        ' caught in this routine.
        If Not g_oEMnew.BackWorkItem(bookCase.WiId, sReSaveRcIds, bookCase.RcId, bookCase.RtId, bookCase.KK, sWrittenDesc, result) Then '退回时，如果当前表有选表不与流程相关，那么退回时要把文件标记为待退回的RcId
            Throw New Exception("(" & g_oEMnew.ErrNumber & ")" & g_oEMnew.ErrDescription)
        End If
        ' result.ReSaveRcIds is a comma list, and each id in it is re-saved with bReturnToUp
        ' False.
        If Not String.IsNullOrEmpty(result.ReSaveRcIds) Then
            aryReSaveRcIds = result.ReSaveRcIds.Split(",")
            bReturnToUp = False
            For Each sReSaveRcId In aryReSaveRcIds
                ResaveCase(sReSaveRcId, bReturnToUp)
            Next
        End If

        ' The work item id is added to the comma list. The return message is sent only when that
        ' list is not empty.
        PubFunc.AppItemToList(bookCase.WiId, sReSaveRcIds, ",")
        If sReSaveRcIds <> "" Then
            g_oFenvaVexOperator.SendESMsg(CESEnum_IMesop.IMESOP_RETURNWI, , , , sReSaveRcIds, sWrittenDesc)
        End If

        ' The big table is removed before CloseBook closes the book by its full name.
        If bookCase IsNot Nothing Then bookCase.RemoveBigTable()
        CloseBook(m_oActBook.FullName, True, False, False, "")
    End Sub

    ''' <summary>
    ''' Inserts a user-chosen number of rows for the given table style. The prompt text comes from
    ''' R24507 for table style and R24508 otherwise, and the suggested count is 1.
    ''' </summary>
    Private Sub InsertRC(ByVal rcFlag As CESEnum_TabStyle)
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
        Dim bookCase As XlCaseBook
        bookCase = DirectCast(m_oActBook, XlCaseBook)
        Dim s As String, sp As String

        Dim sCaption As String
        Dim sReturned As String

        sCaption = ResourceControl.LoadResString("R" & IIf(rcFlag = CESEnum_TabStyle.TB_STYLE_TABLE, "24507", "24508"))
        m_bShowDialog = True
        s = g_oOperator.InputBox(sCaption, ResourceControl.LoadResString("R14"), 1)
        m_bShowDialog = False
        ' An empty reply is treated as a cancel.
        If Len(s) = 0 Then Exit Sub
        sp = s
        ' A non-numeric reply shows R24509 and a value below 1 shows R24510. An accepted value is
        ' rounded by CInt, so "2.6" inserts 3 rows.
        If Not IsNumeric(sp) Then
            sReturned = ResourceControl.LoadResString("R24509")
            EchoMsgInExcel(sReturned, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            If CDbl(sp) < 1 Then
                sReturned = ResourceControl.LoadResString("R24510")
                EchoMsgInExcel(sReturned, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                bookCase.InsertRow(rcFlag, , , CInt(sp))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes the current rows for the style after confirmation. The caption is R24511 for table
    ''' style and R24512 otherwise, and No is the default button, so only an explicit Yes deletes.
    ''' </summary>
    Private Sub DeleteRC(ByVal rcFlag As CESEnum_TabStyle)
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
        Dim bookCase As XlCaseBook
        bookCase = DirectCast(m_oActBook, XlCaseBook)
        Dim sCaption As String
        sCaption = ResourceControl.LoadResString("R" & IIf(rcFlag = CESEnum_TabStyle.TB_STYLE_TABLE, "24511", "24512"))
        If EchoQuestionInExcel(sCaption, MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2).Equals(DialogResult.Yes) Then
            bookCase.DeleteRC(rcFlag)
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Lets the user pick rules and applies them to the case. A successful apply triggers
    ''' AutoSaveAfterFill.
    ''' </summary>
    Private Sub Rule_Apply()
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
        Try
            Dim fr As String = ""
            Dim caseBook As XlCaseBook = DirectCast(m_oActBook, XlCaseBook)
            m_bShowDialog = True
            ' fr receives the chosen rule ids, and an empty fr means nothing was chosen.
            EsXlUI.CMControl.SelectRules(caseBook.RuleQrys, caseBook.RtId, fr, caseBook.RuleUpdsManualExec)
            m_bShowDialog = False
            If Len(fr) > 0 Then
                Dim ret As Boolean = caseBook.Rule_Apply(fr, False, True)
                If ret Then
                    AutoSaveAfterFill()
                End If
                ' The success message is shown only if a chosen rule is also a manual-execution
                ' rule. The test relies on fr having commas at both ends: with ",12,15,", Id 15
                ' matches ",15," but Id 1 does not.
                If ret AndAlso Not caseBook.RuleUpdsManualExec Is Nothing AndAlso caseBook.RuleUpdsManualExec.Count > 0 AndAlso Not caseBook.RuleUpdsManualExec.Find(Function(r) fr.IndexOf("," & r.Id & ",") > -1) Is Nothing Then
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("24598", "执行成功"))
                End If

            End If
        Catch ex As Exception
            ' The flag is reset here because the exception may have left it True.
            m_bShowDialog = False
            EchoError(AppInstance.ExcelAppHwnd, -1, ex.Message, "Apply Rule")
        End Try
    End Sub
    ''' <summary>
    ''' Clears the template's workflow after a confirmation naming the template. A progress message
    ''' is shown during RemoveWf.
    ''' </summary>
    Private Sub RemoveWorkFlow()
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkTmp Then Exit Sub
        If EchoQuestionInExcel(ErrMsg(24576, m_oActBook.RtName), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2).Equals(DialogResult.No) Then Exit Sub
        BeginShowMsg(ResourceControl.LoadResString("R62100", "正在清除工作流，请稍候 ......"))
        Dim b As Boolean
        b = g_oEMnew.RemoveWf(m_oActBook.RtId)
        EndShowMsg()
        If b Then
            '24506 清除工作流成功！
            EchoMsgInExcel(ResourceControl.LoadResString("R24506", "清除工作流成功！"), MessageBoxIcon.Information)
        Else
            ' A failed removal shows a message only when ErrNumber is non-zero, and is silent
            ' otherwise.
            If g_oEMnew.ErrNumber Then
                EchoMsgInExcel(g_oEMnew.ErrDescription, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the workflow viewer for the template id and name.
    ''' </summary>
    Private Sub ShowWorkFlow()
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkTmp Then Exit Sub
        m_bShowDialog = True
        EsXlUI.CMControl.ShowWorkFlow(m_oActBook.RtId, m_oActBook.RtName)
        m_bShowDialog = False
    End Sub
    Public Sub ShowRules()

        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkTmp Then Exit Sub
        m_bShowDialog = True
        ' Rules are shown through m_oFenvaVexOperator, not EsXlUI.CMControl as the other viewers
        ' are.
        m_oFenvaVexOperator.ShowRules(m_oActBook.RtId, m_oActBook.RtName)
        m_bShowDialog = False
    End Sub
    Public Sub ShowOperationGroup()

        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkTmp Then Exit Sub
        m_bShowDialog = True
        '20827 操作组定义
        EsXlUI.CMControl.ShowOperationGroup(m_oActBook.RtId, m_oActBook.RtName)
        m_bShowDialog = False
    End Sub

    ''' <summary>
    ''' Opens the table designer. When showCurrFldProp is set, it jumps to the field under the
    ''' selection, and it marks the book for saving if table ranges changed.
    ''' </summary>
    Private Sub DefineTables(Optional ByVal showCurrFldProp As Boolean = False)
        '本工作簿---定义数据表
        Dim r As Boolean
        Dim rngChanged As Boolean
        Dim toRtfId As Integer
        Dim sName As String
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkTmp Then Exit Sub
        Dim bookTmp As XlTmpBook = DirectCast(m_oActBook, XlTmpBook)
        Dim sDtSheetC As String = ""
        Dim sDtSheet As String = ""
        Dim sFldRng As String = ""
        If Not bookTmp.BeforeDefFlds(r, sDtSheet, sFldRng) Then Exit Sub

        ' When BeforeDefFlds sets r, the book is saved with the returned sheet and range first. A
        ' failed save stops the designer from opening.
        If r Then
            If Not TmpSave_("", "", bookTmp.FileFormat, sDtSheet, sFldRng) Then
                Exit Sub
            End If
        End If

        toRtfId = 0
        ' The field id is taken from the text after "!_ESF" in the selection's defined name. For
        ' "Sheet1!_ESF27", the search finds "!", adds 5 to skip "!_ESF", and yields 27.
        If showCurrFldProp AndAlso TypeOf (m_oXl.Selection) Is Excel.Range Then
            sName = CType(CType(m_oXl.Selection, Excel.Range).Name, Excel.Name).Name
            toRtfId = Integer.Parse(sName.Substring(sName.IndexOf("!_ESF") + 5))
        End If
        m_bShowDialog = True
        ShowTables(bookTmp.RtId, sDtSheetC, rngChanged, toRtfId)
        m_bShowDialog = False
        ' Changed ranges are pushed back into the workbook by SyncFldRng_2_Book, and NeedSave is
        ' set so a later save stores them.
        If rngChanged Then
            bookTmp.NeedSave = True
            SyncFldRng_2_Book()
        End If
    End Sub
    ''' <summary>
    ''' Passes straight through to the UI layer. deleteIds and tabRngChanged are filled by reference
    ''' for the caller.
    ''' </summary>
    Private Sub ShowTables(ByVal rtId As String, ByRef deleteIds As String, ByRef tabRngChanged As Boolean, Optional ByVal toRtfId As Integer = 0)

        EsXlUI.CMControl.ShowTables(rtId, deleteIds, tabRngChanged, toRtfId)


    End Sub
 
    ''' <summary>
    ''' Opens the template property dialog on the given tab. It then reloads the user's UI settings
    ''' and rebuilds the recent-template lists and shortcuts from them.
    ''' </summary>
    Private Sub TmpProp(ByVal tabIndex As Integer)
        Try
            If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkTmp Then Exit Sub
            Dim rtId As String = m_oActBook.RtId
            Dim rtName As String = m_oActBook.RtName
            m_bShowDialog = True
            EsXlUI.CMControl.TmpProp(rtId, rtName, tabIndex)
            m_bShowDialog = False

            Dim userRepo As New ESUserRepo
            userRepo.Connect(g_newConnState)
            ' Err.Raise inside the Try becomes an exception, which the Catch reports under
            ' "TmpProp".
            If Not userRepo.RefreshUiCustom(goUser) Then
                Err.Raise(userRepo.ErrNumber,, userRepo.ErrDescription)
            End If

            g_oOperator.createTmpRecent(goUser.RecentDgnTmps)
            g_oOperator.createCaseRecent(goUser.RecentFillTmps)
            g_oOperator.createShortCut(goUser.ShortCuts)

            ' Only when the dialog opened on tab 0 is a changed rtName copied back to the book.
            If tabIndex = 0 Then
                If m_oActBook.RtName <> rtName Then m_oActBook.RtName = rtName
            End If
        Catch ex As Exception
            m_bShowDialog = False
            EchoError(AppInstance.ExcelAppHwnd, -1, ex.Message, "TmpProp")
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user choose a template and creates a new case from it. Any exception is discarded
    ''' without a message.
    ''' </summary>
    Private Sub CaseNew()
        Dim bResult As Boolean
        Try
            Dim rtId As String = ""
            Dim rtName As String = ""
            m_bShowDialog = True
            bResult = ShowForm_SelectTmpToFill(rtId, rtName)
            m_bShowDialog = False
            If Not bResult Then Exit Sub
            NewCase(rtId, rtName, True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when the user has no template to fill or an error occurs. Otherwise it returns
    ''' the dialog's result, with rtId and rtName filled by reference.
    ''' </summary>
    Private Function ShowForm_SelectTmpToFill(ByRef rtId As String, ByRef rtName As String) As Boolean
        Try
            Dim tmps As New cTmps()
            ' Templates are fetched for the logged-in user and agent.
            tmps = ESCommon.ESSimpleQry.SimpleQry.GetTmps(g_newConnState.loginInfo.userId, g_newConnState.loginInfo.agentId, True)
            If tmps.Count = 0 Then
                '没有可新建的模板
                EchoMsgInExcel(ResourceControl.LoadResString("R24585", "没有可新建的模板。"), MessageBoxIcon.Exclamation)
                Exit Function
            End If
            Dim s1 As String = goUser.RecentFillTmps
            ' Only the first recent entry is offered as the preselection, so "A|B" gives "A". A
            ' value starting with "|" or containing none is passed unchanged.
            If InStr(s1, "|") > 1 Then s1 = Split(s1, "|", -1)(0)
            Return EsXlUI.CMControl.ShowForm_SelectTmpToFill(tmps, s1, rtId, rtName)
        Catch ex As Exception
            ShowForm_SelectTmpToFill = False
            EchoError(AppInstance.ExcelAppHwnd, -1, ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Defines fields over the selected cells, in simple mode by default. Errors raised anywhere
    ''' below are shown by hErr under "DefineFlds".
    ''' </summary>
    Private Sub DefineFlds(Optional ByVal simple As Boolean = True)
'    本工作簿---定义数据表字段
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkTmp Then Exit Sub
        On Error GoTo hErr
        Dim s As String
        Dim rt As Integer
        Dim bookTmp As XlTmpBook
        s = g_oOperator.SelectCellSpec(simple)
        ' Dollar signs are stripped, so "$A$1:$B$3" becomes "A1:B3". An empty result raises 24500.
        s = Replace(s, "$", "")
        If s = "" Then RaiseError(24500) '您没有选择单元格
        bookTmp = DirectCast(m_oActBook, XlTmpBook)
        Dim r As Boolean
        Dim sDtSheet As String = ""
        Dim sFldRng As String = ""
        If Not bookTmp.BeforeDefFlds(r, sDtSheet, sFldRng) Then Exit Sub

        If r Then
            If Not TmpSave_("", "", bookTmp.FileFormat, sDtSheet, sFldRng) Then
                Exit Sub
            End If
        End If

        Dim sSheet As String = ""
        ' A selection that already holds fields raises 24501 with the sheet name, before the
        ' designer opens.
        If bookTmp.SelectionHasFlds(sSheet) Then
            RaiseError(24501, , sSheet)
        End If
        m_bShowDialog = True
        rt = EsXlUI.CMControl.DefineFlds(m_oActBook.RtId, bookTmp.RtName, s, simple)
        m_bShowDialog = False
        ' A positive rt from the designer marks the book for saving and is passed on to the range
        ' sync.
        If rt > 0 Then
            bookTmp.NeedSave = True
            SyncFldRng_2_Book(rt)
        End If
        Exit Sub
hErr:
        EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, "DefineFlds")
    End Sub

    ''' <summary>
    ''' Saves the active template. A book that is not a template returns True without doing
    ''' anything. cancel is set True when the save produced a new file name.
    ''' </summary>
    Private Function TmpSave_(Optional ByVal fileName As String = "", Optional ByVal shXml As String = "", Optional ByVal xlFileFormat As CESEnum_fileFormat = CESEnum_fileFormat.ff_Xls, Optional ByVal dtSheet As String = "", Optional ByVal fldRng As String = "", Optional ByVal manualSave As Boolean = False, Optional ByVal makeWeb As Boolean = False, Optional ByRef cancel As Boolean = False) As Boolean
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkTmp Then
            TmpSave_ = True
            Exit Function
        End If
        On Error GoTo hErr
        BeginShowMsg(ResourceControl.LoadResString("R24551"))
        ' Without a given sheet XML, the XML is read from the current workbook.
        If Len(shXml) = 0 Then
            shXml = g_oOperator.GetShXml()
        End If
        Dim bDtFldRngChanged As Boolean
        Dim oAction As TmpAction
        Dim lstActions As List(Of TmpAction)
        Dim bookTmp As XlTmpBook
        Dim actionRepo As cTmpActionRepo
        Dim lstSheets As List(Of String)
        Dim tmpRepo As cTmpRepo
        Dim sSaveMsg As String, sNewName As String, sSaveErr As String
        Dim sOldName As String = ""
        sNewName = fileName
        sSaveErr = ""
        ' The workbook is first saved into the local work folder. On failure it goes to hExit and
        ' returns False, with the reason in sSaveErr.
        If Not g_oOperator.saveBook(DBHelper.GetKKWkDir(g_newConnState, ""), sNewName, sSaveErr, sOldName, False, CInt(xlFileFormat)) Then GoTo hExit

        Dim sRtId As String, sCss As String, sWebErr As String, sTabXml As String
        Dim sht As Excel.Worksheet
        Dim shp As Excel.Shape
        Dim tbl As ESRtTable
        Dim fld As ESRtField
        Dim act As TmpAction
        Dim sSheet As String
        Dim frm As EsXlUI.frmDgn_TmpAction
        ' After a rename, the book collection key is moved from the old name to the new one, and
        ' the book stops counting as a new file.
        If sNewName <> sOldName Then
            cancel = True
            m_oBooks.ChgKey(sOldName, sNewName)
            If m_oActBook IsNot Nothing Then
                With m_oActBook
                    .IsNewFile = False
                End With
            End If
        End If
        m_oActBook.FileFormat = xlFileFormat
        bookTmp = DirectCast(m_oActBook, XlTmpBook)
        sRtId = bookTmp.RtId
        ' A passed dtSheet always counts as a range change. Otherwise the book is asked whether
        ' its data sheet or field ranges changed.
        If Len(dtSheet) > 0 Then
            bDtFldRngChanged = True
        Else
            bDtFldRngChanged = bookTmp.DtFldRngChanged(dtSheet, fldRng)
        End If
        If makeWeb Then
            TmpSave_TmpPic(sRtId, DBHelper.GetKKWkDir(g_newConnState, ""))
        End If
        sSaveMsg = ""
        ' The server save can return a message. It is shown with the progress message hidden, and
        ' the progress message is shown again afterwards.
        If Not g_oEMnew.TmpSave(sSaveMsg, sRtId, sNewName, shXml, dtSheet, fldRng, xlFileFormat) Then
            Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
        End If
        If Not String.IsNullOrEmpty(sSaveMsg) Then
            EndShowMsg()
            ErrorControl.EchoCustomMsg(sSaveMsg)
            BeginShowMsg(ResourceControl.LoadResString("R24551"))
        End If
        bookTmp.NeedSave = False
        If bDtFldRngChanged Then
            SyncFldRng_2_Book()
        End If
        TmpSave_ = True
        tmpRepo = New cTmpRepo
        tmpRepo.Connect(g_newConnState)
        ' The make-web property is written to the template only on a manual save.
        If manualSave Then
            If Not tmpRepo.UpdatePropMakeWeb(sRtId, makeWeb) Then
                Err.Raise(tmpRepo.ErrNumber, , tmpRepo.ErrDescription)
            End If
        End If
        ' Web content is generated from the sheet XML and the table XML, and its CSS is stored for
        ' the template.
        If makeWeb Then
            sCss = ""
            sWebErr = ""
            sTabXml = bookTmp.Tables.GenerateXML(False)
            If Not g_oOperator.tmp_createWebContent(sCss, shXml, sTabXml, DBHelper.GetKKWkDir(g_newConnState, ""), sWebErr) Then
                Err.Raise(-1, , sWebErr)
            End If
            If Not tmpRepo.SaveCss(sRtId, sCss) Then
                Err.Raise(tmpRepo.ErrNumber, , tmpRepo.ErrDescription)
            End If
        End If

        ' TmpActions is keyed both by shapes and by field ids. Each found action gets its current
        ' sheet and object names refreshed before it is saved.
        lstActions = New List(Of TmpAction)
        For Each sht In m_oXl.Sheets
            For Each shp In sht.Shapes
                If m_oActBook.TmpActions.ContainsKey(shp) Then
                    oAction = m_oActBook.TmpActions(shp)
                    oAction.SheetName = sht.Name
                    oAction.ObjName = shp.Name
                    lstActions.Add(oAction)
                End If
            Next
        Next
        For Each tbl In m_oActBook.Tables
            For Each fld In tbl.Fields
                If m_oActBook.TmpActions.ContainsKey(fld.Id) Then
                    oAction = m_oActBook.TmpActions(fld.Id)
                    oAction.SheetName = m_oXl.Sheets(tbl.SheetId).Name
                    oAction.ObjName = fld.Name
                    lstActions.Add(oAction)
                End If
            Next
        Next
        lstSheets = GetAllSheets()
        ' Only jump actions with a "Sheet!Cell" target are checked. A sheet missing from the
        ' workbook offers the action editor, with the progress message hidden while it is open.
        For Each act In lstActions
            If act.Type = CESEnum_TmpActType.tat_Jump Then
                sSheet = ""
                If act.Target.IndexOf("!") > -1 Then
                    sSheet = act.Target.Split("!")(0)
                End If
                If Not String.IsNullOrEmpty(sSheet) AndAlso Not lstSheets.Contains(sSheet) Then
                    If EchoQuestionInExcel(ResourceControl.LoadResString("R62102", "模板附加动作跳转位置不存在, 是否重新设置？"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                        EndShowMsg()
                        frm = New EsXlUI.frmDgn_TmpAction
                        frm.ShowAndReturn(m_oActBook.RtId, act, lstSheets)
                        BeginShowMsg(ResourceControl.LoadResString("R24551"))
                    End If
                End If
            End If
        Next
        actionRepo = New cTmpActionRepo
        actionRepo.Connect(g_newConnState)
        ' All collected actions are saved in one call, and then the print settings are stored.
        If Not actionRepo.Save(sRtId, lstActions) Then
            Err.Raise(actionRepo.ErrNumber, , actionRepo.ErrDescription)
        End If
        bookTmp.SavePrintProp()
hExit:
        EndShowMsg()
        Exit Function
' On error the message is reported, and the workbook's changed flag is cleared before leaving
' through hExit.
hErr:
        EndShowMsg()
        EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, Err.Source)
        On Error Resume Next
        g_oOperator.changed = False
        Resume hExit
    End Function
End Class
