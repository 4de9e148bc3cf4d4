' Handles printing and a few cell operations for the active workbook. The print-property dialog's
' result is written back into Excel's page setup. A print request goes either to Excel's own
' printing or to the custom case-print path. Case books get a print-count limit and post-print
' rules, and the file a field links to can be saved elsewhere. Selected field cells can be
' re-merged or unmerged, and field values can be copied between two case books. m_bShowDialog is
' raised around each modal dialog, and UnProtectBook is always paired with ProtectBook(0) on the
' way out.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Xml
Imports ADODB
Imports Microsoft.Office.Interop
Imports stdole
Imports ESSupport
Imports ESBASE.Const.PubConst
Imports ESBASE.Const.CURR
Imports ESBASE.Functions.Common
Imports ESBASE.Constants.ModConstant
Imports ESBASE.Functions.Office
Imports ESBASE.Functions.XlFunction
Imports ESBASE.Constant
Imports ESCELL.Base.Constant
Imports ESCELL.Base.DllDeclare
Imports ESCELL.Base.ModuleConstant
Imports ESCELL.Windows
Imports ESMGRLib
Imports ESCELL
Imports ESClient10.My.Resources
Imports ESBASE
Imports System.Runtime.InteropServices
Imports System.Collections.Generic
Imports ESSTRUCTLib
Imports CLDBCommon
Imports ESCELL.Windows.Common
Imports EsXlUI

Partial Public Class ESXlMain
    ''' <summary>
    ''' Opens the print-property dialog for the active sheet. A non-empty addr first stores the
    ''' current selection into propNode as a header or footer property. An OK result reapplies the
    ''' sheet's page setup, and Retry prints the case straight away.
    ''' </summary>
    Private Sub Print_ShowPropSetup(Optional ByVal addr As String = "", Optional ByVal which As Int32 = -1)
        Dim paperChanged As Boolean
        Dim sh As Int32
        Dim oBook As XlTmpBook
        Dim pPropInfo As ESSheetProp
        Dim rtn As DialogResult
        Dim propNode As XmlElement
        Dim eventNode As XmlElement
        Dim ls_Address As String = ""
        Dim ls_PropValue1 As String = ""
        On Error GoTo ErrH
        ' Paper information is loaded before the print-service check, so it runs even when the
        ' dialog is then refused.
        GetPaperInfo()

        ' Without the print service only a warning is shown, and control jumps to the cleanup
        ' label.
        If Not gbPrtServiceRunning Then
            EchoMsgInExcel(ResourceControl.LoadResString("R33072"), MessageBoxIcon.Exclamation)
            GoTo Exiting
        End If

        sh = g_oOperator.activeSheetId
        oBook = m_oActBook
        propNode = oBook.Tmp_refreshPrintProp
        If addr <> "" Then  '单元格点击，闪移至相应的键掩
            ' Print_getAddress reads the selection and returns the value stored as PropValue1.
            Print_getAddress(g_oOperator.selection, ls_Address, ls_PropValue1)
            pPropInfo = New ESSheetProp
            With pPropInfo
                .RtId = oBook.RtId
                .Sh = sh
                .PropType = 0
                ' A which of 0 selects the page-header name; any other value, including the
                ' default -1, selects the footer name.
                .PropName = gaPrintPropName(IIf(which = 0, esPropName.ePageHeader, esPropName.ePageFooter))
                .PropValue1 = ls_PropValue1
            End With
            PopulateRTPrintProp(propNode, pPropInfo)
        End If
        ' Selects the Sheet element whose sh attribute equals the active sheet id, for example
        ' "RT/Sheet[@sh='3']" for sheet 3.
        eventNode = propNode.SelectSingleNode("RT/Sheet[@sh='" & sh & "']")

        ' The dialog gets a deep copy taken before it runs, so later changes made through propNode
        ' do not reach this copy.
        If eventNode IsNot Nothing Then eventNode = eventNode.CloneNode(True)
        ' The flag stays True only while the modal dialog is open.
        m_bShowDialog = True
        rtn = CMControl.ShowPropSetup(oBook.RtId, g_oOperator.activeSheetName, sh, which, propNode, eventNode, paperChanged)
        m_bShowDialog = False
        If rtn = DialogResult.OK Then
            ' The sheet node is read again from propNode, not from the copy, so the dialog's edits
            ' are what reach Excel's page setup.
            RefreshExcelPageSetup(propNode.SelectSingleNode("RT/Sheet[@sh='" & sh & "']"), paperChanged)
        ElseIf rtn = DialogResult.Retry Then
            Dim ls_Page As String = ""
            Dim ls_Title As String = ""
            Dim ls_Header As String = ""
            Dim ls_errMsg As String = ""
            ' Retry prints the case immediately, using a new case book built on the active book's
            ' connection, operator, report id and tables.
            Dim oCase As New XlCaseBook(m_oActBook.Conn, _
                                            m_oActBook.ESClient10Operator, _
                                            m_oActBook.RtId, _
                                            m_oActBook.Tables)
            ' Only the part before "|", "1,0,0", goes to the book's CasePrint, while the full
            ' string goes to CMControl.
            Dim settings As String = "1,0,0|0"
            Dim printed As Boolean = False
            ' The property root is fetched again after the dialog, so printing uses the current
            ' properties.
            propNode = oBook.Tmp_refreshPrintProp
            oCase.SetPrtPropRoot(propNode)
            If Not oCase.CasePrint( _
                Split(settings, "|")(0), _
                ls_Page, ls_Title, ls_Header, _
                ls_errMsg) Then
                ' A failed case print leaves the sub directly, without passing through the cleanup
                ' label.
                Exit Sub
            End If
            CMControl.CasePrint(settings, ls_Page, ls_Title, ls_Header, ls_errMsg, "", printed)
        End If
Exiting:
        propNode = Nothing
        eventNode = Nothing
        pPropInfo = Nothing
        oBook = Nothing
        Exit Sub
' Any runtime error is shown to the user, and the cleanup label still runs.
ErrH:
        ErrorControl.EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, "", True, False)
        Resume Exiting
    End Sub
    ''' <summary>
    ''' Orientation and margins are always sent to Excel. Paper size is read only when paperChanged
    ''' is True and is otherwise passed as an empty string. Exceptions from the operator are
    ''' swallowed, so the caller never sees an error.
    ''' </summary>
    Friend Sub RefreshExcelPageSetup(ByVal sheetNode As XmlElement, ByVal paperChanged As Boolean)
        Dim pageOrientation As String
        Dim leftMargin As String
        Dim rightMargin As String
        Dim paperSize As String
        pageOrientation = Print_getPropVal(sheetNode, esPropName.ePageOrientation, "", "", "")
        leftMargin = Print_getPropVal(sheetNode, esPropName.ePageMarginL, "", "", "")
        rightMargin = Print_getPropVal(sheetNode, esPropName.ePageMarginR, "", "", "")
        paperSize = ""
        If paperChanged Then
            paperSize = Print_getPropVal(sheetNode, esPropName.ePagePaperSize, "", "", "")
        End If
        Try

            g_oOperator.refreshExcelPageSetup(pageOrientation, leftMargin, rightMargin, paperSize)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' CanPrint gates every print request before any dialog or limit check.
    ''' </summary>
    Public Sub PrintReport(Optional ByVal useExcelPrint As Boolean = False)
        If Not CanPrint() Then Exit Sub
        CasePrint(useExcelPrint)
    End Sub
    ''' <summary>
    ''' After a print, post-print work runs only when blPrinted ends up True. The Excel path sets
    ''' the flag itself, while the custom path reports it through the ByRef argument of
    ''' CasePrint_Custom_.
    ''' </summary>
    Private Sub CasePrint(Optional ByVal useExcelPrint As Boolean = False)
        Dim blPrinted As Boolean = False
        If useExcelPrint Then
            ' The print-count limit is checked here only for the Excel path; the custom path
            ' checks it inside CasePrint_Custom_.
            If Not CheckPrintTimes() Then
                ErrorControl.EchoMsg(AppInstance.ExcelAppHwnd, ResourceExternal.LoadResString("R27731", "已经超过了打印次数的限制。"))
                Exit Sub
            End If
            ' The flag is set before PrintBook because that call returns no result, so reaching it
            ' is counted as a print.
            blPrinted = True
            g_oOperator.PrintBook("", "")
        Else
            CasePrint_Custom_(, , , blPrinted)
        End If

        If blPrinted Then
            AfterPrint()
        End If
    End Sub

    ''' <summary>
    ''' Builds the print settings, prepares the case content, and hands both to CMControl. In batch
    ''' mode an empty sheetName gives "1,0,0|1|1" and a non-empty one gives "1,0,1|1|1". Otherwise
    ''' the pre-print form fills the settings, and an empty result means the user cancelled, so
    ''' printed stays False.
    ''' </summary>
    Private Sub CasePrint_Custom_(Optional ByVal batch As Boolean = False, Optional ByVal sheetName As String = "", Optional ByVal printName As String = "", Optional ByRef printed As Boolean = False)
        Dim settings As String = ""
        Dim ls_errMsg As String = ""
        Dim ls_Page As String = ""
        Dim ls_Title As String = ""
        Dim ls_Header As String = ""
        Dim oBook As XlCaseBook
        m_bShowDialog = True
        If batch Then
            settings = "1,0," & IIf(sheetName = "", "0", "1")
            settings = settings & "|1|1"
        Else
            CMControl.ShowForm_PrePrint(settings)
        End If
        m_bShowDialog = False
        If String.IsNullOrEmpty(settings) Then Exit Sub
        ' The limit is checked only after settings exist, so cancelling the form never shows the
        ' limit message.
        If Not CheckPrintTimes() Then
            ErrorControl.EchoMsg(AppInstance.ExcelAppHwnd, ResourceExternal.LoadResString("R27731", "已经超过了打印次数的限制。"))
            Exit Sub
        End If
        ' oBook is typed as XlCaseBook, so with Option Strict Off the active book is converted at
        ' run time.
        oBook = m_oActBook
        ' The book's CasePrint fills the page, title, header and error strings from the first
        ' settings field. A False result stops before anything is sent to CMControl.
        If Not oBook.CasePrint( _
                Split(settings, "|")(0), _
                ls_Page, ls_Title, ls_Header, _
                ls_errMsg) Then
            Exit Sub
        End If
        m_bShowDialog = True
        ' The printer name is passed through, and CMControl sets printed, which then decides
        ' whether AfterPrint runs.
        CMControl.CasePrint(settings, ls_Page, ls_Title, ls_Header, ls_errMsg, printName, printed)
        m_bShowDialog = False
    End Sub

    ''' <summary>
    ''' Only case books record a print. The print time is stored before the after-print rules run.
    ''' </summary>
    Public Sub AfterPrint()
        If m_oActBook Is Nothing Then Exit Sub
        If m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
        Dim oCase As XlCaseBook = m_oActBook
        oCase.SetPrintTime()
        oCase.ExecRuleAfterPrint()
    End Sub
    ''' <summary>
    ''' With no active book, or a book that is not a case book, there is no limit, so True is
    ''' returned.
    ''' </summary>
    Public Function CheckPrintTimes() As Boolean
        If m_oActBook Is Nothing Then Return True
        If m_oActBook.BookType <> CESEnum_BookType.BkCase Then Return True
        Dim oCase As XlCaseBook = m_oActBook
        Return oCase.CheckPrintTimes()
    End Function
    ''' <summary>
    ''' Copies the file linked to the active field to a path the user chooses. The suggested path
    ''' and title come from the cell value.
    ''' </summary>
    Private Sub CaseLinkSaveAs()
        If m_oActBook Is Nothing Then Exit Sub
        If m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
        On Error GoTo ErrH
        Dim oCase As XlCaseBook = m_oActBook
        If oCase.ActF Is Nothing Then Exit Sub
        Dim f As XlField = oCase.ActF
        ' Hidden, signature and non-link (FtString) fields end the sub without copying anything.
        If f.isHidden Then GoTo SaveAsConn

        If f.CtlType = CESEnum_CtlType.BB_CTRLTYPE_SIGN Then GoTo SaveAsConn
        If f.BaseType <> CESEnum_BaseType.FtString Then GoTo SaveAsConn
        Dim o As String = g_oOperator.value2
        Dim ls_Title As String
        ' The title is the text after the first dot of the cell value: "report.pdf" gives "pdf",
        ' "a.b.c" gives "b", and a value without a dot gives "".
        ls_Title = If(InStr(o, ".") > 0, Split(o, ".")(1), "")
        m_bShowDialog = True
        o = ModFolder.SelectFileDlg(ls_Title, o, False, "", DialogResult.OK, False)
        m_bShowDialog = False
        ' An empty path means the file dialog was cancelled.
        If o = "" Then Exit Sub
        Dim srcFile As String = oCase.GetLinkPath()
        ' A field with no link path ends without copying.
        If srcFile = "" Then GoTo SaveAsConn
        ' An existing target is deleted first, because CopyFile without overwrite throws when the
        ' destination already exists.
        If My.Computer.FileSystem.FileExists(o) Then
            My.Computer.FileSystem.DeleteFile(o)
        End If
        My.Computer.FileSystem.CopyFile(srcFile, o)
SaveAsConn:
        ' Cleanup ignores errors so that releasing the references cannot raise again.
        On Error Resume Next
        oCase = Nothing
        f = Nothing
        Exit Sub
ErrH:
        ErrorControl.EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, "link saveas", True, False)
        Resume SaveAsConn
    End Sub
    ''' <summary>
    ''' Re-merges the parts of the selection covered by case fields. The book is unprotected for the
    ''' edit and protected again on every exit path after that point, including errors.
    ''' </summary>
    Private Sub FillMerge()
        '参见CaseExtDown中MergeAfterCaseExtDown函数,还有清除结果也类似
        If m_oActBook Is Nothing Then Exit Sub
        If m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
        On Error GoTo ErrH
        Dim oCase As XlCaseBook = m_oActBook

        ' A read-only case returns before the book is unprotected, so no re-protection is needed.
        If oCase.IsReadonly Then Exit Sub

        oCase.UnProtectBook(False)

        Dim f As XlField = Nothing
        Dim ls_Rng As String
        Dim c1 As Integer, c2 As Integer, r1 As Integer, r2 As Integer
        Dim tabStyle As CESEnum_TabStyle
        Dim tab As XlTable = Nothing
        Dim isSrcTable As Boolean
        Dim sr1 As Integer, sc1 As Integer, sr2 As Integer, sc2 As Integer
        Dim srcF As XlField
        Dim uc1 As Integer, ur1 As Integer, uc2 As Integer, ur2 As Integer


        ls_Rng = g_oOperator.selection
        RngBound(ls_Rng, r1, c1, r2, c2, "")
        Dim sh = g_oOperator.activeSheetId
        Dim ProtectionLocked = False
        Dim oFlds As List(Of XlField) = New List(Of XlField)
        ' CheckCellInFld fills the fields found in the selection, their table and its style, and
        ' the ProtectionLocked flag. Nothing is merged unless that flag comes back True.
        Dim isDataFld = oCase.CheckCellInFld(sh, r1, c1, r2, c2, _
                                             f, tabStyle, tab, isSrcTable, _
                                             ProtectionLocked, oFlds)
        If Not ProtectionLocked Then GoTo Exiting
        '根据选中单元格确定目标单元格合并后的Field
        For Each f In oFlds
            ' The source field is looked up in the same table by the key "F" plus MergeDependFld.
            ' When it is missing, sr1..sc2 keep their values from an earlier pass, or 0.
            srcF = tab("F" & f.MergeDependFld)
            If Not srcF Is Nothing Then
                sr1 = srcF.Rng.r1
                sr2 = srcF.Rng.r2
                sc1 = srcF.Rng.c1
                sc2 = srcF.Rng.c2
            End If
            ' Clips the field's range to the selection. For example, field rows 5-10 and selected
            ' rows 7-12 give rows 7-10, and the columns are clipped the same way.
            ur1 = Math.Max(f.Rng.r1, r1)
            uc1 = Math.Max(f.Rng.c1, c1)
            ur2 = Math.Min(f.Rng.r2, r2)
            uc2 = Math.Min(f.Rng.c2, c2)
            ' The clipped area is unmerged first, so setMerge starts from unmerged cells. setMerge
            ' gets the link flag and the source field's bounds.
            g_oOperator.UnMerge(tabStyle, _
                                sh, ur1, uc1, ur2, uc2, (f.BaseType = CESEnum_BaseType.FtCalcRight))
            g_oOperator.setMerge(tabStyle, _
                                sh, ur1, uc1, ur2, uc2, (Not (f.LinkType = Enum_LinkType.LinkTypeNone)), _
                                sr1, sc1, sr2, sc2, (f.BaseType = CESEnum_BaseType.FtCalcRight))
        Next
Exiting:
        ' The label is reached after the loop, on an early exit or through the error handler, so
        ' protection is always restored.
        oCase.ProtectBook(0)
        oCase = Nothing
        Exit Sub
ErrH:
        ErrorControl.EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, "", True, False)
        Resume Exiting
    End Sub
    ''' <summary>
    ''' Same selection and field lookup as FillMerge, but each field's clipped area is only
    ''' unmerged.
    ''' </summary>
    Private Sub FillUnMerge()
        '参见CaseExtDown中MergeAfterCaseExtDown函数,还有清除结果也类似
        If m_oActBook Is Nothing Then Exit Sub
        If m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
        On Error GoTo ErrH
        Dim oCase As XlCaseBook = m_oActBook
        If oCase.IsReadonly Then Exit Sub

        oCase.UnProtectBook(False)

        Dim f As XlField = Nothing
        Dim ls_Rng As String
        Dim c1 As Integer, c2 As Integer, r1 As Integer, r2 As Integer
        Dim c3 As Integer, c4 As Integer, r3 As Integer, r4 As Integer
        Dim tabStyle As CESEnum_TabStyle
        Dim tab As XlTable = Nothing
        Dim isSrcTable As Boolean
        Dim sr1 As Integer, sc1 As Integer, sr2 As Integer, sc2 As Integer
        Dim srcF As XlField


        Dim sh As Integer
        ls_Rng = g_oOperator.selection
        RngBound(ls_Rng, r1, c1, r2, c2, "")
        sh = g_oOperator.activeSheetId
        Dim ProtectionLocked = False
        Dim oFlds As List(Of XlField) = New List(Of XlField)

        Dim isDataFld = oCase.CheckCellInFld(sh, r1, c1, r2, c2, _
                                             f, tabStyle, tab, isSrcTable, _
                                             ProtectionLocked, oFlds)
        If Not ProtectionLocked Then GoTo Exiting
        For Each f In oFlds
            srcF = tab("F" & f.MergeDependFld)
            If Not srcF Is Nothing Then
                sr1 = srcF.Rng.r1
                sr2 = srcF.Rng.r2
                sc1 = srcF.Rng.c1
                sc2 = srcF.Rng.c2
            End If
            ' Clips the field's range to the selected rows and columns, as in FillMerge.
            r3 = Math.Max(f.Rng.r1, r1)
            r4 = Math.Min(f.Rng.r2, r2)
            c3 = Math.Max(f.Rng.c1, c1)
            c4 = Math.Min(f.Rng.c2, c2)
            g_oOperator.UnMerge(tabStyle, _
                                sh, r3, c3, r4, c4, (f.BaseType = CESEnum_BaseType.FtCalcRight))
        Next
Exiting:
        ' Protection is restored on every path after UnProtectBook.
        oCase.ProtectBook(0)
        oCase = Nothing
        Exit Sub
ErrH:
        ErrorControl.EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, "", True, False)
        Resume Exiting
    End Sub

    ''' <summary>
    ''' Copies field values from src into target in two passes. The first pass inserts records so
    ''' that extensible target tables can hold the source data. The second pass copies each editable
    ''' field cell by cell. For the same report, tables match by LocalName and fields by fldId;
    ''' otherwise source fields are found by position through GetFldBySameRC.
    ''' </summary>
    Private Sub CopyData(ByVal src As XlCaseBook, ByVal srcWb As Excel.Workbook, ByVal target As XlCaseBook, ByVal targetWb As Excel.Workbook, Optional ByVal bTrigger As Boolean = False)

        Dim sameRt As Boolean = src.RtId = target.RtId

        Dim tripped As Boolean
        Dim addRows As Integer
        Dim oTable As XlTable
        Dim oField As XlField
        Dim bFldFilled As Boolean
        Dim fs As List(Of XlField)
        Dim rng As XlRng
        Dim srcField As XlField
        Dim srcTab As XlTable
        Dim rowIndex As Integer
        Dim iStart As Integer


        'insert row to receive case
        For Each oTable In target.XlTables
            ' Style one and style four tables, and tables that extend in neither direction, never
            ' receive inserted records.
            If oTable.Style = CESEnum_TabStyle.TabStyleOne OrElse _
               oTable.Style = CESEnum_TabStyle.TabStyleFour Then Continue For
            If Not (oTable.ExtDownward OrElse oTable.ExtRightward) Then Continue For
            tripped = False
            ' tripped records whether the table has at least one field that will be copied,
            ' meaning not locked, not hidden, not a sequence and not an entry count. A table
            ' without one gets no rows.
            For iStart = 1 To oTable.FieldCount
                oField = oTable(iStart)
                If Not oField.isLock AndAlso Not oField.isHidden AndAlso oField.StdType <> CESEnum_StdType.Fstd_Sequence AndAlso oField.StdType <> CESEnum_StdType.Fstd_EntryCount Then
                    tripped = True
                    Exit For
                End If
            Next

            If Not tripped Then
                Continue For
            End If
            addRows = 0
            If sameRt Then
                ' For the same report, the surplus is the difference in record counts; for
                ' example, source 8 and target 5 means 3 records are inserted.
                addRows = src.XlTables.Item(oTable.LocalName).RecNum - oTable.RecNum
            Else
                For Each srcTab In src.XlTables
                    If srcTab.Style = CESEnum_TabStyle.TabStyleOne Then Continue For
                    ' Across reports, only style-two source tables count if they start on the same
                    ' first row and overlap the target's columns. For example, target columns 2-6
                    ' and source columns 4-9 overlap because 9 > 2 and 4 < 6. The largest surplus
                    ' among them wins.
                    If srcTab.Style = CESEnum_TabStyle.TabStyleTwo AndAlso (srcTab.Rng0.r1 = oTable.Rng0.r1 AndAlso (srcTab.Rng0.c2 > oTable.Rng0.c1 AndAlso srcTab.Rng0.c1 < oTable.Rng0.c2)) Then
                        addRows = Math.Max(addRows, srcTab.RecNum - oTable.RecNum)
                    End If
                Next
            End If
            If addRows <= 0 Then Continue For
            ' The insert position is the row before the last row of the range for style two, and
            ' the column before the last column otherwise.
            rowIndex = IIf(oTable.Style = CESEnum_TabStyle.TabStyleTwo, oTable.Rng.r2 - 1, oTable.Rng.c2 - 1)
            target.InsertRow(oTable.Style, oTable.SheetId, rowIndex, addRows, oTable, 0, False, False, False, False)
        Next


        Dim rcField As XlField
        fs = New List(Of XlField)
        For Each oTable In target.XlTables
            For iStart = 1 To oTable.FieldCount
                oField = oTable(iStart)
                ' Fields are skipped by the same rule used in the insert pass.
                If oField.isLock OrElse oField.isHidden OrElse oField.StdType = CESEnum_StdType.Fstd_Sequence OrElse oField.StdType = CESEnum_StdType.Fstd_EntryCount Then Continue For
                If sameRt Then
                    srcField = src.XlTables.GetFld(oField.fldId)
                    rng = srcField.Rng
                    bFldFilled = False
                    ' Style one copies a single cell, style two walks RecNum rows down, and style
                    ' three walks RecNum columns right. Style four walks every cell of the field's
                    ' own range. bFldFilled ORs the per-cell results, so a field is added to fs
                    ' once if any of its cells was filled.
                    If oTable.Style = CESEnum_TabStyle.TabStyleOne Then
                        CopyCellValue(srcWb, rng.sheetIdx, rng.r1, rng.c1, _
                                                   targetWb, oField.Rng.r1, oField.Rng.c1, _
                                                   src, srcField, target, oField, bFldFilled)
                        If bFldFilled Then fs.Add(oField)
                    ElseIf oTable.Style = CESEnum_TabStyle.TabStyleTwo Then
                        Dim x As Integer
                        Dim bFilled As Boolean
                        For x = 0 To oTable.RecNum - 1
                            bFilled = False
                            CopyCellValue(srcWb, rng.sheetIdx, rng.r1 + x, rng.c1, _
                                                       targetWb, oField.Rng.r1 + x, oField.Rng.c1, _
                                                       src, srcField, target, oField, bFilled)
                            bFldFilled = bFldFilled Or bFilled
                        Next
                        If bFldFilled Then fs.Add(oField)
                    ElseIf oTable.Style = CESEnum_TabStyle.TabStyleThree Then
                        Dim y As Integer
                        Dim bFilled As Boolean
                        For y = 0 To oTable.RecNum - 1
                            bFilled = False
                            CopyCellValue(srcWb, rng.sheetIdx, rng.r1, rng.c1 + y, _
                                                       targetWb, oField.Rng.r1, oField.Rng.c1 + y, _
                                                       src, srcField, target, oField, bFilled)
                            bFldFilled = bFldFilled Or bFilled
                        Next
                        If bFldFilled Then fs.Add(oField)
                    ElseIf oTable.Style = CESEnum_TabStyle.TabStyleFour Then
                        Dim x, y As Integer
                        Dim bFilled As Boolean
                        For x = 0 To oField.Rng.r2 - oField.Rng.r1
                            For y = 0 To oField.Rng.c2 - oField.Rng.c1
                                bFilled = False
                                CopyCellValue(srcWb, rng.sheetIdx, rng.r1 + x, rng.c1 + y, _
                                                           targetWb, oField.Rng.r1 + x, oField.Rng.c1 + y, _
                                                           src, srcField, target, oField, bFilled)
                                bFldFilled = bFldFilled Or bFilled
                            Next
                        Next
                        If bFldFilled Then fs.Add(oField)
                    End If

                Else
                    'get src field by rc pos
                    rcField = Nothing
                    ' GetFldBySameRC returns the source range and sets rcField. The fill flag is
                    ' passed as the literal False, so fields copied by position are never added to
                    ' fs.
                    rng = GetFldBySameRC(src.XlTables, oTable, oField, rcField)
                    If oTable.Style = CESEnum_TabStyle.TabStyleOne Then
                        CopyCellValue(srcWb, rng.sheetIdx, rng.r1, rng.c1, _
                                                   targetWb, oField.Rng.r1, oField.Rng.c1, _
                                                   src, rcField, target, oField, False)
                    ElseIf oTable.Style = CESEnum_TabStyle.TabStyleTwo Then
                        Dim x As Integer
                        For x = 0 To oTable.RecNum - 1
                            CopyCellValue(srcWb, rng.sheetIdx, rng.r1 + x, rng.c1, _
                                                       targetWb, oField.Rng.r1 + x, oField.Rng.c1, _
                                                       src, rcField, target, oField, False)
                        Next
                    ElseIf oTable.Style = CESEnum_TabStyle.TabStyleThree Then
                        Dim y As Integer
                        For y = 0 To oTable.RecNum - 1
                            CopyCellValue(srcWb, rng.sheetIdx, rng.r1, rng.c1 + y, _
                                                       targetWb, oField.Rng.r1, oField.Rng.c1 + y, _
                                                       src, rcField, target, oField, False)
                        Next
                    ElseIf oTable.Style = CESEnum_TabStyle.TabStyleFour Then
                        Dim x, y As Integer
                        For x = 0 To oField.Rng.r2 - oField.Rng.r1
                            For y = 0 To oField.Rng.c2 - oField.Rng.c1
                                CopyCellValue(srcWb, rng.sheetIdx, rng.r1 + x, rng.c1 + y, _
                                                           targetWb, oField.Rng.r1 + x, oField.Rng.c1 + y, _
                                                           src, rcField, target, oField, False)
                            Next
                        Next

                    End If
                End If

            Next
        Next

        ' Change handling runs only when the caller asks for it and at least one same-report field
        ' was filled.
        If bTrigger AndAlso fs.Count > 0 Then
            target.FldsChanged(fs)
        End If

    End Sub
End Class
