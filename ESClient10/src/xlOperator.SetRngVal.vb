' Writes one field of cached table records into a worksheet range, sets type-based data validation
' on a range, and keeps a hidden "_ESList" sheet whose columns hold dropdown lists under workbook
' names. SetRngVal_n_ reads m_arrTableValsCache and either writes all values in one FormulaR1C1
' assignment or writes them cell by cell. Values that land on existing formula cells go through
' CacheVOnFormuRng_ or CacheVOnFormuCell_, which append xlNewVal entries to m_cNewVal. dd_create
' gets the list sheet from dd_getSheet_, which may create it with events off and workbook
' protection lifted for the duration. On first use dd_create fills the caller's hNames through
' dd_getNames_, and the caller keeps hNames and ddSheetMaxCol between calls so column allocation
' carries over.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports Excel = Microsoft.Office.Interop.Excel
Imports ADODB
Imports CLDBCommon
Imports ClESNfs
Imports Ocx11
Imports ESDm
Imports ESCore3

Partial Public Class xlOperator
    Inherits System.Runtime.InteropServices.StandardOleMarshalObject
    Implements IOperator

    '保护工作薄的密码

    Public Sub SetRngVal_n_(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, ByVal idxOnVals As Integer, ByVal style As Integer, ByVal bt As Integer, ByVal matchSetV As Boolean, Optional ByVal strFldLen As Integer = 0, Optional ByVal CacheVOnFormuCell As Boolean = False, Optional ByVal setFormula As Boolean = False, Optional ByVal doLock As Boolean = False, Optional ByVal startRn As Integer = 1, Optional ByVal startCn As Integer = 1, Optional ByVal fldCanEdit As Boolean = True, Optional ByVal nullLock As Boolean = False, Optional ByVal unLock As Boolean = False, Optional ByVal setFormulaVal As Boolean = False)
        'strFldLen 字段长度，如果是N型，整数,小数，金额，百分比

        If m_arrTableValsCache Is Nothing Then
            ' With no cached records there is nothing to write, so the range, filter and styles
            ' are left untouched.
            Exit Sub
        End If
        Dim rTarget As Excel.Range
        Dim rCell As Excel.Range
        Dim wkSheet As Excel.Worksheet
        ' sheetId indexes the worksheets of the active workbook, not whichever sheet happens to be
        ' active.
        wkSheet = m_oXl.ActiveWorkbook.Worksheets(sheetId)
        '如果已自动筛选，放开筛选
        If wkSheet.FilterMode Then
            ' The filter is cleared before the target range is built, so the write is not left
            ' with filtered-out rows hidden.
            wkSheet.ShowAllData()
        End If
        rTarget = wkSheet.Range(wkSheet.Cells(r1, c1), wkSheet.Cells(r2, c2))
        '导数据，有可能：N个字段，M条记录
        Dim iSetValRecords As Integer
        ' This is the upper bound of the record dimension, and records run from 0 to it. A bound
        ' of 20 therefore means 21 records and still selects cell-by-cell writing.
        iSetValRecords = UBound(m_arrTableValsCache, 2)
        ' In non-match mode every formula cell in the target is cached up front from its
        ' positional record. In match mode this happens per record inside the loop instead.
        If CacheVOnFormuCell And Not matchSetV Then
            CacheVOnFormuRng_(rTarget, m_arrTableValsCache, idxOnVals, style, bt, sheetId)
        End If
        Dim doSet As Boolean
        Dim hasSetV As Boolean
        ' doSet selects the bulk write. Example: a bound of 50 with setFormula False, bt 2 and
        ' strFldLen 10 keeps doSet True. The same call with bt 8, or with bt 2 and strFldLen 3000,
        ' writes cell by cell. When setFormula is True, any bound over 20 keeps the bulk write.
        doSet = True
        '数据记录数超过20且N型数字格式是文本时
        If iSetValRecords <= 20 Then
            doSet = False
        Else
            If setFormula Then
            Else
                If bt = 8 Or (bt = 2 And strFldLen > 2000) Then '数字（不包含身份证号码)
                    doSet = False '录入数字的时候，不能批量设置rng.FormulaR1C1，FormulaR1C1会把45869这样的数字变成 43875，excel的BUG，下探到设置单个cell
                End If
            End If
        End If
        '即使設置公式和計算列都與根據創建列表時即時計算有關，但是，也不能在這兒進行設置，因為：
        '
        'A: 這個方法是在數據表保存成功后，主表創建單據完畢后回調，進行數據關聯。
        '
        'B:如果在這兒設置數據關聯，那么意味著，創建單據時，如果關聯了從表，那么關聯的公式的計算也得要到那個時候才有意義。
        '
        'C:因為從數據緩存中把單據抓取出來后，可能存在數據連鎖的變化（包括計算公式的變化），那么再往從表插入數據時，就由直接插入變為數據連鎖、公式計算了。
        '
        'D:解決方案就是在從服務器獲取單據數據時，把數據連鎖下推到從表數據緩存中。從緩存中這樣獲取數據就可以直接在這個地方進行設置或者計算了。
        '

        Dim varGetV As Object
        Dim avFormula(,) As Object
        If r1 = r2 AndAlso c1 = c2 Then
            ' FormulaR1C1 of a single cell is a scalar. Wrapping it in a 1-based 1x1 array lets
            ' avFormula(rowOff, curColOff) index the same way as the 1-based 2D array that a
            ' multi-cell range returns.
            avFormula = CType(Array.CreateInstance(GetType(Object), New Integer() {1, 1}, New Integer() {1, 1}), Object(,))
            avFormula(1, 1) = rTarget.FormulaR1C1
        Else
            avFormula = rTarget.FormulaR1C1
        End If
        Dim varCheckExists As Object
        '设置数字格式为常规，防止设置的数字，比如0010，就是采用相邻行的列的格式，而导致变成10
        If Not matchSetV Then
            If setFormula Then
                ' Only the non-match formula path resets the whole target to the locale's General
                ' format name before writing.
                rTarget.NumberFormatLocal = m_oXl.International(Excel.XlApplicationInternational.xlGeneralFormatName)
            Else
            End If
        End If
        Dim existFml As Boolean
        Dim canSet As Boolean
        Dim rowOff As Integer
        Dim curColOff As Integer
        Dim ir As Integer
        ' Both offsets are 1-based within rTarget. In non-match mode only one of them advances per
        ' record, and the other stays at 1.
        rowOff = 1 : curColOff = 1
        For ir = 0 To iSetValRecords

            canSet = True
            existFml = False
            '数据缓冲区,N个字段对应的值
            varGetV = m_arrTableValsCache(idxOnVals, ir)

            '计算当前给r1开始的相对行和相对列
            If Not matchSetV Then
                ' In positional mode style 2 walks down rows and any other style walks across
                ' columns. Example: with style 2, records 0, 1 and 2 go to rows 1, 2 and 3 of
                ' column 1.
                If style = 2 Then
                    rowOff = ir + 1
                Else
                    curColOff = ir + 1
                End If
            Else
                If style = 2 Then
                    ' In match mode, cache row 0 (and row 1 for styles other than 2 and 3) hold
                    ' absolute positions, which are converted to offsets. Example: a value of 15
                    ' with startRn 10 gives rowOff 6. Style 3 derives its column offset from row 0
                    ' and startRn.
                    rowOff = m_arrTableValsCache(0, ir) - startRn + 1
                ElseIf style = 3 Then
                    curColOff = m_arrTableValsCache(0, ir) - startRn + 1
                Else
                    rowOff = m_arrTableValsCache(0, ir) - startRn + 1
                    curColOff = m_arrTableValsCache(1, ir) - startCn + 1
                End If
            End If
            '是否存在公式存在
            If Not setFormula Then
                ' Detection uses the snapshot taken before the loop, so values written earlier in
                ' the loop do not count as formulas. A leading "=" is then confirmed with
                ' HasFormula, and a DBNull result counts as no formula.
                varCheckExists = avFormula(rowOff, curColOff)
                If Len(varCheckExists) > 0 Then
                    If Left(varCheckExists, 1) = "=" Then
                        existFml = Not IsDBNull(rTarget.Cells.Item(rowOff, curColOff).HasFormula) AndAlso rTarget.Cells.Item(rowOff, curColOff).HasFormula
                    End If
                End If
            End If
            '设置文本，如果含有公式，用最后的方案，设置文本
            If CacheVOnFormuCell And matchSetV And existFml Then
                ' Offsets are converted back to sheet coordinates, for example r1 5 and rowOff 3
                ' give row 7. The formula cell itself is not written.
                CacheVOnFormuCell_(varGetV, sheetId, r1 + rowOff - 1, c1 + curColOff - 1, bt)
                GoTo next_ir
            End If

            ' An existing formula is kept unless setFormulaVal is set. Only the lock step runs for
            ' that cell.
            If Not setFormula And existFml Then
                If Not setFormulaVal Then
                    GoTo setLock
                End If
            End If
            '进行NTCD设置转换
            If Not setFormula Then
                If bt = 8 OrElse bt = 2 Then
                    ' Before a plain value is written, a value with bt 8 or bt 2 is replaced by
                    ' the result of v2.
                    varGetV = v2(varGetV, bt)
                End If
            End If

            If doSet Then
                hasSetV = True
                ' In bulk mode the value replaces its slot in the formula snapshot. Cells no
                ' record reaches, and skipped formula cells, keep their own formula text when the
                ' array is written back.
                avFormula(rowOff, curColOff) = varGetV
            Else
                rCell = rTarget.Cells.Item(rowOff, curColOff)
                If setFormula Then
                    Try '防止日期被转化成45889这样的数值，并且rTarget.NumberFormatLocal = m_oXl.International(Excel.XlApplicationInternational.xlGeneralFormatName)是百万分之二的概率失败的
                        ' A cell formatted as text ("@") is switched to General before the formula
                        ' is assigned. Any error during this check or switch is ignored, and the
                        ' formula is still written.
                        If (rCell.NumberFormatLocal = "@") Then
                            rCell.NumberFormatLocal = m_oXl.International(Excel.XlApplicationInternational.xlGeneralFormatName)
                        End If
                    Catch ex As Exception
                    End Try
                    rCell.FormulaR1C1 = varGetV
                Else
                    ' Value2 writes the raw value.
                    rCell.Value2 = varGetV
                End If
            End If
            If doLock Or unLock Then
                ' Per-cell locking applies only in match mode. In positional mode the whole range
                ' is locked or unlocked once after the loop.
                If matchSetV Then
                    rCell = rTarget.Cells.Item(rowOff, curColOff)
                    If doLock Then
                        If matchSetV Then
                            LockRng(rCell, True, True)
                        End If
                    End If
                    If unLock Then
                        If matchSetV Then
                            LockRng(rCell, True, False)
                        End If
                    End If
                End If

            End If

            ' This jump skips the setLock block, so the lock calls run only once for a cell that
            ' was written.
            GoTo next_ir
setLock:

            If doLock Or unLock Then
                If matchSetV Then
                    rCell = rTarget.Cells.Item(rowOff, curColOff)
                    If doLock Then
                        If matchSetV Then
                            LockRng(rCell, True, True)
                        End If
                    End If
                    If unLock Then
                        If matchSetV Then
                            LockRng(rCell, True, False)
                        End If
                    End If
                End If
            End If
next_ir:
        Next
        If doSet Then
            If hasSetV Then
                ' A single assignment writes the whole array. If hasSetV is still False, every
                ' record was diverted, and the untouched snapshot is not written back.
                rTarget.FormulaR1C1 = avFormula
            End If
        End If
        '由于Range.FormulaR1C1是模糊比较，可能影响到其他单元格的Style
        '重新设置填录单元的Style
        SetStyleOfFillPromptCell(sheetId, r1, c1, r2, c2, False)

        ' In positional mode the lock state is applied to the whole target once, and doLock takes
        ' precedence when both flags are set.
        If doLock And Not matchSetV Then
            LockRng(rTarget, , True)
        ElseIf unLock And Not matchSetV Then
            LockRng(rTarget, , False)
        End If

    End Sub
    ''' <summary>
    ''' Maps each formula cell back to its record by zero-based offset from the range origin: row
    ''' offset for style 2, column offset otherwise. Example: a range starting at row 5 with a
    ''' formula at row 7 and style 2 reads va(idxOnVa, 2).
    ''' </summary>
    Private Sub CacheVOnFormuRng_(ByRef rng As Excel.Range, ByRef va(,) As Object, ByVal idxOnVa As Integer, ByVal style As Integer, ByVal bt As Integer, ByVal sheetId As Integer)
        '把rng中含有的公式的单元格的新值缓冲

        Dim rngHasFml As Excel.Range = Nothing
        Dim r As Excel.Range
        Dim rowOff As Integer, colOff As Integer
        Dim pastP As Object
        Dim orgR As Integer, orgC As Integer
        orgR = rng.Row : orgC = rng.Column
        If isSingleCell_(rng) Then
            ' A single cell is tested directly. Wider ranges use MyFindSpecialCellsNoEvent for
            ' formula cells.
            If Not IsDBNull(rng.Cells.Item(1, 1).HasFormula) AndAlso rng.Cells.Item(1, 1).HasFormula Then
                rngHasFml = rng
            End If
        Else
            ' Any error in the lookup leaves rngHasFml as Nothing, so the procedure exits below.
            ' Resume Next stays active for the rest of the procedure.
            On Error Resume Next
            rngHasFml = MyFindSpecialCellsNoEvent(rng, Excel.XlCellType.xlCellTypeFormulas)
        End If
        If rngHasFml Is Nothing Then
            Exit Sub
        Else
            If rngHasFml.Cells.Count <= 0 Then
                Exit Sub
            End If
        End If
        For Each r In rngHasFml
            rowOff = r.Row - orgR
            colOff = r.Column - orgC
            pastP = va(idxOnVa, IIf(style = 2, rowOff, colOff))
            CacheVOnFormuCell_(pastP, sheetId, r.Row, r.Column, bt)
        Next
    End Sub
    '把人机交互时，原始值位于公式单元的最新数据刷新到缓冲区；但是不包括测试表单的新插入行
    Private Sub CacheVOnFormuCell_(ByVal v As Object, ByVal sheetId As Integer, ByVal r As Integer, ByVal c As Integer, ByVal bt As Integer)
        ' Empty values are not cached.
        If Len(v) = 0 Then
            Exit Sub
        End If

        ' For bt 1, a value of "0" is not cached.
        If bt = 1 AndAlso CStr(v) = "0" Then  '文本改为常规
            Exit Sub
        End If

        Dim newV As xlNewVal
        newV.sheetId = sheetId
        newV.r = r
        newV.c = c
        ' For bt 3, a value that MyIsDate accepts is stored as an OLE Automation date serial (a
        ' Double). Other values are stored unchanged.
        If bt = 3 AndAlso Len(v) > 0 Then
            If MyIsDate(v) Then
                newV.v = CDate(v).ToOADate
            Else
                newV.v = v
            End If
        Else
            newV.v = v
        End If
        ' v2 is computed from the original v, not from the converted date.
        newV.v2 = v2(v, bt)
        ' Entries are only appended, so writing the same cell twice yields two entries.
        m_cNewVal.Add(newV)
    End Sub

    'https://docs.microsoft.com/en-us/dotnet/visual-basic/misc/bc42025
    'PRB: Late Binding and Error BC42025
    'Other Objects
    Private Function xl_CellHasValidation_(ByVal Target As Excel.Range) As Boolean
        Try
            ' Only the first cell is checked. Reading Validation.Type raises an error when no rule
            ' exists, and any error here counts as no validation.
            xl_CellHasValidation_ = Not Target.Cells.Item(1, 1).Validation.Type = 0
        Catch ex As Exception
            xl_CellHasValidation_ = False
        End Try
    End Function
    ''' <summary>
    ''' The parameter order is r1, r2, c1, c2, which differs from SetRngVal_n_.
    ''' </summary>
    Public Sub SetRngValid(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal r2 As Integer, ByVal c1 As Integer, ByVal c2 As Integer, ByVal bt As Integer, ByVal iLen As Integer, ByRef referenceStyleChanged As Boolean)
        Dim ws As Excel.Worksheet
        ws = m_oXl.ActiveWorkbook.Worksheets(sheetId)
        Dim rng As Excel.Range
        rng = ws.Range(ws.Cells(r1, c1), ws.Cells(r2, c2))
        '用户手动设置，自动让出，不设置
        If xl_CellHasValidation_(rng) Then
            Exit Sub
        End If
        '文本或者公式被修改时，避免其与excel的定义冲突，让出，不设置
        If RngHasFormula(rng) Then
            Exit Sub
        End If
        Dim sInputTitle As String, sInputMsg As String, bShowInput As Boolean
        sInputTitle = String.Empty
        sInputMsg = String.Empty
        bShowInput = True
        ' The first cell's input title, message and ShowInput are read before the rules are
        ' deleted, so they can be restored on the new rule. Failures keep the defaults: empty
        ' strings and True.
        Try
            With rng.Cells.Item(1, 1).Validation
                sInputTitle = .InputTitle
                sInputMsg = .InputMessage
                bShowInput = .ShowInput
            End With
        Catch ex As Exception
        End Try
        Try
            ' Existing rules are removed so that Add below does not collide with them.
            rng.Validation.Delete()
        Catch ex As Exception
        End Try
        If bt = 1 Then
            Dim columnsAddress As String
            ' The default R1C1 formula uses RC for the cell itself, and it is used as is when the
            ' application is in R1C1 mode.
            Dim s As String = "=OR(RC="""",ISNUMBER(RC))"
            ' In A1 mode a relative A1 address is needed, so a multi-cell range gets one rule per
            ' cell. Example: B3 gets =OR(B3="",ISNUMBER(B3)).
            If m_oXl.ReferenceStyle = Excel.XlReferenceStyle.xlA1 Then
                Try
                    If IsSingleCell(rng) Then
                        columnsAddress = rng.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "")
                        s = "=OR(" & columnsAddress & "=" & """""" & "," & "ISNUMBER(" & columnsAddress & "))"
                        rng.Validation.Add(Excel.XlDVType.xlValidateCustom, CESDVAlertStyle.CESValidAlertStop, , s)
                    Else
                        For Each column As Excel.Range In rng
                            columnsAddress = column.Address(, , Excel.XlReferenceStyle.xlA1).Replace("$", "")
                            s = "=OR(" & columnsAddress & "=" & """""" & "," & "ISNUMBER(" & columnsAddress & "))"
                            column.Validation.Add(Excel.XlDVType.xlValidateCustom, CESDVAlertStyle.CESValidAlertStop, , s)
                        Next
                    End If
                Catch ex As Exception
                    'OK
                End Try
            Else
                Try
                    rng.Validation.Add(Excel.XlDVType.xlValidateCustom, CESDVAlertStyle.CESValidAlertStop, , s)
                Catch ex As Exception
                    'OK
                End Try
            End If
            '设置校验条件,单元格内允许有下拉箭头,Validation在introp 的包中
            Try
                ' Properties are set on the whole range after Add. If Add failed, the errors here
                ' are swallowed as well and the range is left without a rule.
                With rng.Validation
                    .IgnoreBlank = True
                    .InCellDropdown = True
                    .ErrorTitle = ResourceExternal.LoadResString("R14")
                    .InputMessage = sInputMsg
                    .IMEMode = Excel.XlIMEMode.xlIMEModeNoControl
                    .ShowInput = bShowInput
                    .ShowError = True
                    '数据内容应该为数字
                    .ErrorMessage = ResourceExternal.LoadResString("R40709")
                    .InputTitle = sInputTitle
                End With
            Catch ex As Exception
                'OK
            End Try
        ElseIf bt = 3 Then
            Try
                ' Time validation accepts any time at or after 0:0.
                rng.Validation.Add(Excel.XlDVType.xlValidateTime, CESDVAlertStyle.CESValidAlertStop, CESFormatConditionOperator.CESGreaterEqual, "0:0")
            Catch ex As Exception
                'ok
            End Try
            Try
                With rng.Validation
                    .IgnoreBlank = True
                    .InCellDropdown = False
                    .ErrorTitle = ResourceExternal.LoadResString("R14")
                    .InputMessage = sInputMsg
                    .IMEMode = Excel.XlIMEMode.xlIMEModeNoControl
                    .ShowInput = bShowInput
                    .ShowError = True
                    '数据内容应该为时间
                    .ErrorMessage = ResourceExternal.LoadResString("R40710")
                    .InputTitle = sInputTitle
                End With
            Catch ex As Exception
                'ok
            End Try
        ElseIf bt = 2 AndAlso iLen > 0 Then
            Try
                ' The text length must be at most iLen. If bt is 2 and iLen is 0 or less, no rule
                ' is added.
                rng.Validation.Add(Excel.XlDVType.xlValidateTextLength, CESDVAlertStyle.CESValidAlertStop, CESFormatConditionOperator.CESLessEqual, iLen)
            Catch ex As Exception
                'ok
            End Try
            Try
                With rng.Validation
                    .IgnoreBlank = True
                    .InCellDropdown = True
                    .ErrorTitle = ResourceExternal.LoadResString("R14")
                    .InputMessage = sInputMsg
                    .IMEMode = Excel.XlIMEMode.xlIMEModeNoControl
                    .ShowInput = bShowInput
                    .ShowError = True
                    ' The "@" placeholder in the resource text becomes {0} and is filled with
                    ' iLen.
                    .ErrorMessage = String.Format(Replace(ResourceExternal.LoadResString("R40711"), "@", "{0}"), iLen)
                    .InputTitle = sInputTitle
                End With
            Catch ex As Exception
                'ok
            End Try
        End If
    End Sub
    Private Function UnProtectActiveBook() As Boolean
        Dim errPwd As String = ""
        Dim needPwd As Boolean = False
        ' Returns True only when checkProtectBook succeeds, needPwd is set, and a workbook is
        ' active. Callers re-protect the book only when this returns True.
        If Not checkProtectBook(errPwd, needPwd) Then Return False
        If Not needPwd Then Return False
        Dim targetBook As Excel.Workbook = m_oXl.ActiveWorkbook
        If targetBook Is Nothing Then Return False
        targetBook.Unprotect(m_sProtectBookPwd)
        Return True
    End Function
    Private Sub ProtectActiveBook()
        '以工作簿保护方式写人
        Dim targetBook As Excel.Workbook = m_oXl.ActiveWorkbook
        If targetBook Is Nothing Then Return
        ' The second argument to Protect is Structure, so the workbook structure is protected
        ' again with m_sProtectBookPwd.
        targetBook.Protect(m_sProtectBookPwd, True)
    End Sub


    ''' <summary>
    ''' Returns the existing "_ESList" sheet or creates it. ddSheetIndex is updated only when a
    ''' sheet is returned, and errMsg is set only when creation throws.
    ''' </summary>
    Private Function dd_getSheet_(ByRef ddSheetIndex As Integer, ByRef errMsg As String) As Excel.Worksheet
        Dim excelwksheet As Excel.Worksheet = Nothing
        Try
            excelwksheet = TryCast(m_oXl.ActiveWorkbook.Worksheets("_ESList"), Excel.Worksheet)
        Catch ex As Exception
        End Try
        If excelwksheet Is Nothing Then
            Dim curSheetIndex As Integer
            Dim doProtect As Boolean = False
            Dim okDisableEvent As Boolean
            curSheetIndex = m_oXl.ActiveWorkbook.ActiveSheet.Index
            okDisableEvent = False
            doProtect = False
            Try
                okDisableEvent = EnableEvent(False)
                ' Book protection is lifted only when g_bEqualOrGreaterExcel2013 is set.
                If g_bEqualOrGreaterExcel2013 Then
                    doProtect = UnProtectActiveBook() '解除保护
                End If
                ' The new sheet is added after the current last sheet.
                excelwksheet = TryCast(m_oXl.Worksheets.Add(, m_oXl.Worksheets(m_oXl.Worksheets.Count)), Excel.Worksheet) '最后一张表后面插入
                With excelwksheet
                    .Name = "_ESList"
                    .Visible = Excel.XlSheetVisibility.xlSheetHidden
                End With
                ' Adding a sheet activates it, so the previously active sheet is selected again.
                CType(m_oXl.Worksheets(curSheetIndex), Excel.Worksheet).Select()
            Catch ex As Exception
                errMsg = ex.Message
                excelwksheet = Nothing
            Finally
                ' Events are restored only if this call disabled them, and protection only if this
                ' call removed it.
                If okDisableEvent Then EnableEvent(True)
                If doProtect Then ProtectActiveBook() '恢复保护
            End Try
        End If
        dd_getSheet_ = excelwksheet
        If excelwksheet IsNot Nothing Then
            ddSheetIndex = excelwksheet.Index
        End If
    End Function
    ''' <summary>
    ''' Collects workbook-level names and names scoped to "_ESList", keyed to the column their range
    ''' occupies. ddSheetMaxCol is only ever raised here, never reset.
    ''' </summary>
    Private Sub dd_getNames_(ByRef sh As Excel.Worksheet, ByRef hNames As Dictionary(Of String, Integer), ByRef ddSheetMaxCol As Integer)
        hNames.Clear()
        Dim doAdd As Boolean
        Dim rc As Excel.Range
        Dim sName As String

        '要缓冲该工作薄的所有已定义的名称及其所在列
        For Each mName As Excel.Name In m_oXl.ActiveWorkbook.Names
            '如果定义表的字段列，没有定义字段名单，则每一个表字段都得要进行字段名单的定义，这样会造成缓冲太大
            doAdd = False
            sName = mName.Name
            If Not hNames.ContainsKey(sName) Then
                ' A name without "!" is workbook-level. A name with "!" is kept only when the part
                ' before it is "_ESList".
                If InStr(sName, "!") <= 0 Then
                    doAdd = True
                Else
                    If Left$(sName, InStr(sName, "!") - 1) = "_ESList" Then
                        doAdd = True
                    End If
                End If
            End If
            If doAdd Then
                rc = Nothing
                ' RefersTo starts with "=", which is dropped to get the address. Names containing
                ' #REF are skipped, and addresses that fail to resolve are ignored. Example: an
                ' address on column C records column 3.
                If InStr(mName.RefersTo, "#REF") <= 0 Then
                    Try
                        rc = sh.Range(Right(mName.RefersTo, Len(mName.RefersTo) - 1))
                    Catch ex As Exception
                        'OK
                    End Try
                End If

                If Not rc Is Nothing Then
                    hNames.Add(sName, rc.Column)
                    If ddSheetMaxCol < rc.Column Then
                        ddSheetMaxCol = rc.Column
                    End If
                End If
            End If
        Next
    End Sub


    '把arrV写入到_ESList页，可能要新增一页_ESList
    Public Function dd_create(ByRef ddSheetIndex As Integer, ByRef ddSheetMaxCol As Integer, ByRef hNames As Dictionary(Of String, Integer), ByVal cboName As String, ByRef arrV As Object, ByRef nameOnSheet As String, ByRef colOnSheet As Integer, ByRef errMsg As String) As Boolean
        Try
            Dim mName As Excel.Name
            Dim ws As Excel.Worksheet
            Dim rng As Excel.Range
            Dim s As String
            Dim r As Integer
            Dim c As Integer

            '1.arrV只有1列
            '2.行必须从1开始
            r = UBound(arrV, 1)
            ' A list with more rows than a worksheet column holds is rejected before any sheet is
            ' created.
            If r > CType(m_oXl.Cells.Item(1, 1), Excel.Range).EntireColumn.Rows.Count Then
                errMsg = String.Format(Replace(ResourceExternal.LoadResString("R40715"), "@", "{0}"), CType(m_oXl.Cells.Item(1, 1), Excel.Range).EntireColumn.Rows.Count)
                Return False
            End If
            ws = dd_getSheet_(ddSheetIndex, errMsg)
            If ws Is Nothing Then
                Return False
            End If
            ' An empty dictionary triggers a scan, so the names are read once per caller-held
            ' dictionary.
            If hNames.Count = 0 Then
                dd_getNames_(ws, hNames, ddSheetMaxCol)
            End If
            ' Example: cboName "A（B）" becomes the name "_lst_A_B_".
            s = "_lst_" & cboName
            s = s.Replace("（", "_").Replace("）", "_")
            '中文括号会到导致下拉列表无效，替换为下滑线
            '有值表：已定义名称，进行覆盖；
            '无值表：新增一列,定义名称
            If hNames.ContainsKey(s) Then
                mName = m_oXl.ActiveWorkbook.Names.Item(s)
                rng = ws.Range(Right(mName.RefersTo, Len(mName.RefersTo) - 1))
                c = rng.Column
                rng.ClearContents()
                mName.Delete()
            Else
                ' A new list takes the column after the highest used one, which is checked against
                ' the sheet's column count.
                c = ddSheetMaxCol + 1
                If c > CType(m_oXl.Cells.Item(1, 1), Excel.Range).EntireRow.Columns.Count Then 'IV列/最大允许列
                    errMsg = String.Format(Replace(ResourceExternal.LoadResString("R47016"), "@", "{0}"), CType(m_oXl.Cells.Item(1, 1), Excel.Range).EntireRow.Columns.Count)
                    Return False
                Else
                    ddSheetMaxCol = c
                    hNames.Add(s, c)
                End If
            End If
            With ws
                rng = .Range(.Cells(1, c), .Cells(r, c))
                Dim ir As Integer
                ' Values are written cell by cell from rows 1 to r of the chosen column.
                For ir = 1 To r
                    .Cells(ir, c).Value2 = arrV(ir, 1)
                Next
            End With
            ' The name refers to the quoted sheet name plus an absolute A1 address, for example
            ' ='_ESList'!$D$1:$D$12.
            m_oXl.ActiveWorkbook.Names.Add(s, "='" & ws.Name & "'!" & rng.Address(, , Excel.XlReferenceStyle.xlA1))
            nameOnSheet = s
            colOnSheet = c
            Return True
        Catch ex As Exception
            ' Any failure returns False with the message. A column already added to hNames and
            ' ddSheetMaxCol stays recorded.
            errMsg = ex.Message
        End Try
        Return False
    End Function

End Class
