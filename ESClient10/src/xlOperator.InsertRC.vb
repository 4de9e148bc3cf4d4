' Inserts rows or columns into a worksheet of the active workbook through Excel interop, then
' rebuilds formats, merged areas and formulas around the new lines. InsertRC checks that the sheet
' has room beyond its used range and records the formula cells of the base line. It calls
' insertRow_n, optionally copies a reference line into the gap with InsertRc_Copy, and rewrites
' formulas with InsertRC_copyFormula_. It then copies formats with copyPasteFormat, which takes a
' run-by-run path when merges cross lines and otherwise a chunked full-area path. Events and
' screen updating are switched off first, and Finally restores them and the previous active cell;
' outside a batch it then calls AfterInsertRow.
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Partial Public Class xlOperator
    Inherits StandardOleMarshalObject
    Implements IOperator

#Region "行列操作"
    ''' <summary>
    ''' rcFlag chooses rows or columns, base is the line where the insertion happens and num is how
    ''' many lines are inserted. True is returned only when the whole sequence finishes. A failed
    ''' capacity check or an exception returns False.
    ''' </summary>
    Public Function InsertRC(ByVal rcFlag As CESEnum_TabStyle, sheetId As Integer, base As Integer, num As Integer, Optional ByVal baseStick As Boolean = False, Optional baseCopyToInsRng As Integer = 0, Optional ByVal isInBatch As Boolean = False) As Boolean
        Dim rngTmp As Excel.Range = Nothing
        ' The outer Catch does not set a value, so this default is what an unexpected exception
        ' returns.
        InsertRC = False '默认False
        Dim screenUpdating As Boolean = False
        Dim myEnableEvent As Boolean = False
        Try
            Dim hasMergeInCp As Boolean
            ' The returned states are kept so that Finally turns events and screen updating back
            ' on only when these calls returned True.
            myEnableEvent = EnableEvent(False)
            screenUpdating = screenRefresh(False)
            Dim shh As Excel.Worksheet = m_oXl.ActiveWorkbook.Worksheets(sheetId)
            If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                ' The last used row plus num must fit in the sheet's row count, taken from the
                ' height of column A. Example: UsedRange starting at row 3 with 100 rows ends at
                ' row 102, so num 5 needs at least 107 rows.
                If shh.UsedRange.Row + shh.UsedRange.Rows.Count - 1 + num > CType(m_oXl.Cells(1, 1), Excel.Range).EntireColumn.Rows.Count Then
                    ' The resource text marks the limit with "@", which is turned into "{0}" so
                    ' String.Format can insert the row or column count.
                    ShowError(String.Format(VB.Replace(ResourceExternal.LoadResString("R40701"), "@", "{0}"), CType(m_oXl.Cells(1, 1), Excel.Range).EntireColumn.Rows.Count), "InsertRow")
                    Return False
                End If
            Else
                If shh.UsedRange.Column + shh.UsedRange.Columns.Count - 1 + num > CType(m_oXl.Cells(1, 1), Excel.Range).EntireRow.Columns.Count Then
                    ShowError(String.Format(VB.Replace(ResourceExternal.LoadResString("R40701"), "@", "{0}"), CType(m_oXl.Cells(1, 1), Excel.Range).EntireRow.Columns.Count), "InsertCol")
                    Return False
                End If
            End If
            ' The active cell is remembered because the later Copy and Paste calls move the
            ' selection; Finally selects it again.
            rngTmp = m_oXl.ActiveCell
            Dim rng As Excel.Range
            If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                ' Only the used span of the base line is scanned for merges that reach across
                ' lines.
                rng = shh.Range(shh.Cells(base, shh.UsedRange.Column), shh.Cells(base, shh.UsedRange.Columns.Count + shh.UsedRange.Column - 1))
            Else
                rng = shh.Range(shh.Cells(shh.UsedRange.Row, base), shh.Cells(shh.UsedRange.Rows.Count + shh.UsedRange.Row - 1, base))
            End If
            Dim arr(0) As CESxlType_cell
            Dim n As Integer = 0
            For Each ccTmp As Excel.Range In rng.Cells
                ' For a row insert, a merge taller than one row in the base row sets hasMergeInCp.
                ' Columns use the width of the merge instead. The flag makes InsertRc_Copy and
                ' copyPasteFormat use their run-by-run paths.
                If (rcFlag = CESEnum_TabStyle.CESTab_Row AndAlso ccTmp.MergeArea.Rows.Count > 1) _
                    OrElse (rcFlag = CESEnum_TabStyle.CESTab_COL And ccTmp.MergeArea.Columns.Count > 1) Then
                    hasMergeInCp = 1
                    Exit For
                End If
            Next
            If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                ' The formula search covers the whole base row or column, not only its used span.
                rng = shh.Rows(base)
            Else
                rng = shh.Columns(base)
            End If
            'MyFindSpecialCellsNoEvent
            Dim rng1 As Excel.Range = Nothing
            rng1 = MyFindSpecialCellsNoEvent(rng, Excel.XlCellType.xlCellTypeFormulas)
            Dim cnt As Integer
            ' A Nothing result leaves cnt at 0, which skips all the formula work after the insert.
            If rng1 IsNot Nothing Then
                cnt = rng1.Cells.Count
                If cnt > 0 Then
                    ' arr is used from index 1, so cnt + 1 slots are made and slot 0 stays empty.
                    ReDim arr(cnt)
                    n = 0
                    For Each ccTmp As Excel.Range In rng1
                        n = n + 1
                        With arr(n)
                            .r = ccTmp.Row
                            .c = ccTmp.Column
                            .v2 = ccTmp.Value2
                            ' Formulas are kept in R1C1 form, so the same text keeps its relative
                            ' offsets when written to another row or column.
                            .formula = CType(ccTmp.FormulaR1C1, String)
                            .hasArray = ccTmp.HasArray
                        End With
                    Next
                End If
            End If
            Try
                insertRow_n(rcFlag, base, num, sheetId)
                ' The code treats base + num as the place where the original base line now sits.
                Dim base_copy As Integer = base + num
                If baseStick Or baseCopyToInsRng > 0 Then
                    Dim insPosCopyFm As Integer
                    ' baseCopyToInsRng is used as the source only when it lies above base.
                    ' Example: base 10, num 3, baseCopyToInsRng 4 copies row 4 into rows 10 to 12.
                    ' With baseCopyToInsRng 0 and baseStick, row 13 is copied into row 10 alone.
                    If baseCopyToInsRng > 0 And baseCopyToInsRng < base Then
                        insPosCopyFm = baseCopyToInsRng
                    Else
                        insPosCopyFm = base + num
                    End If
                    Dim insertPosCopyTo As Integer = base
                    Dim insPosCopyTo2 As Integer
                    ' While baseCopyToInsRng is 0, insPosCopyTo2 stays 0. InsertRc_Copy then fills
                    ' only line base, moves pictures and clears the source line, because the last
                    ' argument is True.
                    If baseCopyToInsRng > 0 Then insPosCopyTo2 = base + num - 1
                    InsertRc_Copy(rcFlag, shh, insPosCopyFm, insertPosCopyTo, hasMergeInCp, insPosCopyTo2, baseCopyToInsRng = 0)
                    ' Once a line was copied into base, the formulas are re-read from base instead
                    ' of base + num.
                    base_copy = insertPosCopyTo
                End If
                Dim j As Integer
                Dim rng_copy As Excel.Range
                Dim strC As String
                If cnt > 0 Then
                    If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                        strC = "R[-"
                    Else
                        strC = "C[-"
                    End If
                    For j = 1 To cnt
                        With arr(j)
                            ' A formula whose text contains "R[-" (or "C[-" for columns) keeps its
                            ' recorded text. Every other formula is replaced by the one now found
                            ' at base_copy in the same column or row.
                            If InStr(1, .formula, strC) > 0 Then
                                Continue For
                            End If
                            If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                                rng_copy = shh.Cells(base_copy, .c)
                            Else
                                rng_copy = shh.Cells(.r, base_copy)
                            End If
                            arr(j).formula = rng_copy.FormulaR1C1
                        End With
                    Next
                    ' Formulas are written over base through base + num, which is num + 1 lines
                    ' and includes the original base line.
                    Call InsertRC_copyFormula_(rcFlag, base, num, shh, cnt, arr)
                End If
                ' Formats of the shifted base line at base + num go to the inserted lines base
                ' through base + num - 1.
                copyPasteFormat(rcFlag, base + num, base, base + num - 1, sheetId, hasMergeInCp)
            Catch ex As Exception
                ' A failure after the insertion started is shown in a message box and returns
                ' False; Finally still restores the state.
                MessageBox.Show(String.Format(VB.Replace(ResourceExternal.LoadResString("R40702"), "@", "{0}"), ex.Message))
                Return False
            End Try
            Return True
        Catch ex As Exception
            ShowError(ex, "ESClient10 AddIn")
        Finally
            ' Each restore step runs inside one silent Try, so an error here is ignored and does
            ' not change the result.
            Try
                If Not rngTmp Is Nothing Then
                    rngTmp.Select()
                End If
                If screenUpdating Then
                    screenRefresh(True)
                End If
                If myEnableEvent Then
                    EnableEvent(True)
                End If
                ' With isInBatch True this call is skipped and the clipboard state is left as it
                ' is.
                If Not isInBatch Then AfterInsertRow()
            Catch ex As Exception
            End Try
        End Try
    End Function

    Public Sub AfterInsertRow() Implements IOperator.AfterInsertRow
        Try
            ' Errors here are swallowed, so InsertRC's result does not depend on this cleanup.
            m_oXl.CutCopyMode = Excel.XlCutCopyMode.xlCut
            CesClipBoard.Clear()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' base is the source line and r1 to r2 are the target lines. Without merges the whole span is
    ''' handled at once by copyPasteFormatFullArea.
    ''' </summary>
    Private Sub copyPasteFormat(rcFlag As CESEnum_TabStyle, base As Integer, r1 As Integer, r2 As Integer, Optional sheetId As Integer = 0, Optional hasMerge As Boolean = False)
        If Not hasMerge Then '有合并单元格时，使用按行处理
            Call copyPasteFormatFullArea(rcFlag, base, r1, r2, sheetId)
            Exit Sub
        End If
        Dim IsOk As Boolean
        Dim src, tar As Excel.Range
        Dim j1, j2 As Integer
        Dim k As Integer = 0
        Dim copyFlag As Boolean
        Dim shh As Excel.Worksheet
        ' sheetId 0 means the active sheet; any other value indexes the active workbook's
        ' worksheets.
        If sheetId = 0 Then
            shh = TryCast(m_oXl.ActiveSheet, Excel.Worksheet)
        Else
            shh = TryCast(m_oXl.ActiveWorkbook.Worksheets(sheetId), Excel.Worksheet)
        End If
        Dim rs As Integer
        Dim re As Integer
        If rcFlag = CESEnum_TabStyle.CESTab_Row Then
            rs = shh.UsedRange.Column
            re = shh.UsedRange.Columns.Count + shh.UsedRange.Column - 1
        Else
            rs = shh.UsedRange.Row
            re = shh.UsedRange.Rows.Count + shh.UsedRange.Row - 1
        End If

        j1 = 0
        j2 = 0
        ' The used span is split into runs of cells whose merge does not cross lines, and each run
        ' is pasted as formats on its own. Example: columns 1 to 6 with column 3 merged over two
        ' rows paste runs 1-2 and 4-6; column 3 is skipped.
        For k = rs To re
            IsOk = True '可以
            copyFlag = False
            If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                src = CType(shh.Cells(base, k), Excel.Range)
                ' MergeCells can be DBNull for a mixed range, so it is checked before CBool.
                If Not IsDBNull(src.MergeCells) Then
                    If CBool(src.MergeCells) Then
                        If src.MergeArea.Rows.Count > 1 Then
                            IsOk = False '有问题
                        End If
                    End If
                End If
            Else
                src = CType(shh.Cells(k, base), Excel.Range)
                If Not IsDBNull(src.MergeCells) Then
                    If CBool(src.MergeCells) Then
                        If src.MergeArea.Columns.Count > 1 Then
                            IsOk = False '有问题
                        End If
                    End If
                End If
            End If
            If IsOk Then
                If j1 = 0 Then j1 = k
                j2 = k
            Else : copyFlag = True
            End If
            ' The last cell always closes the pending run, so a trailing run is not lost.
            If k = re Then
                copyFlag = True
            End If
            If copyFlag AndAlso j1 > 0 Then
                If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                    src = shh.Range(shh.Cells(base, j1), shh.Cells(base, j2))
                    tar = shh.Range(shh.Cells(r1, j1), shh.Cells(r2, j2))
                Else
                    src = shh.Range(shh.Cells(j1, base), shh.Cells(j2, base))
                    tar = shh.Range(shh.Cells(j1, r1), shh.Cells(j2, r2))
                End If
                src.Copy()
                tar.PasteSpecial(Excel.XlPasteType.xlPasteFormats, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                ' Clearing j1 lets the next good cell start a new run; j2 is simply overwritten.
                j1 = 0
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pastes the formats of the base line's used span onto lines r1 to r2 in chunks, and makes the
    ''' chunk smaller whenever a paste throws.
    ''' </summary>
    Private Sub copyPasteFormatFullArea(rcFlag As CESEnum_TabStyle, base As Integer, r1 As Integer, r2 As Integer, Optional sheetId As Integer = 0)
        Dim shh As Excel.Worksheet
        If sheetId = 0 Then
            shh = TryCast(m_oXl.ActiveSheet, Excel.Worksheet)
        Else
            shh = TryCast(m_oXl.ActiveWorkbook.Worksheets(sheetId), Excel.Worksheet)
        End If

        Dim j1, j2 As Integer
        Dim src, tar As Excel.Range
        Dim flag As Boolean
        Dim hdnFlag As Boolean
        Dim r As Integer
        Dim cntOfRs, i, j As Integer

        ' On a filtered sheet nothing is copied or pasted. Only the merge layout is rebuilt,
        ' through copyPasteFormatFullArea_CopyMerge.
        flag = shh.FilterMode

        If rcFlag = CESEnum_TabStyle.CESTab_Row Then
            j1 = shh.UsedRange.Column
            j2 = shh.UsedRange.Columns.Count + shh.UsedRange.Column - 1
            src = shh.Range(shh.Cells(base, j1), shh.Cells(base, j2))
            If Not flag Then src.Copy()
            ' The source line's hidden state is recorded so that the target lines are hidden too.
            hdnFlag = shh.Range(shh.Cells(base, j1), shh.Cells(base, j2)).EntireRow.Hidden
        Else
            i = shh.UsedRange.Row
            j = shh.UsedRange.Rows.Count + shh.UsedRange.Row - 1
            src = shh.Range(shh.Cells(i, base), shh.Cells(j, base))
            If Not flag Then src.Copy()
            hdnFlag = shh.Range(shh.Cells(i, base), shh.Cells(j, base)).EntireColumn.Hidden
        End If

        If rcFlag = CESEnum_TabStyle.CESTab_Row Then
            tar = shh.Rows(CStr(r1) & ":" & CStr(r2))
        Else
            tar = shh.Range(shh.Columns(r1), shh.Columns(r2))
        End If
        cntOfRs = r2 - r1 + 1
        r = r1
        Dim j3 As Integer = r2
        ' The first try covers r1 to r2. After a success, r moves past j3 and the next chunk ends
        ' at r + cntOfRs, capped at r2. Example: r1 10, r2 19 tries 10-19; a failure sets cntOfRs
        ' 5 and tries 10-15; a success then moves on to 16-19.
        While r <= r2 And cntOfRs > 0
            If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                tar = shh.Range(shh.Cells(r, j1), shh.Cells(j3, j2))
            Else
                tar = shh.Range(shh.Cells(i, r), shh.Cells(j, j3))
            End If
            Try
                If flag Then
                    copyPasteFormatFullArea_CopyMerge(src, tar, rcFlag) '校正被筛选的
                Else
                    tar.PasteSpecial(Excel.XlPasteType.xlPasteFormats, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                End If
                If hdnFlag Then
                    If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                        tar.EntireRow.Hidden = True
                    Else
                        tar.EntireColumn.Hidden = True
                    End If
                End If
                r = j3 + 1
                j3 = r + cntOfRs
                If j3 > r2 Then j3 = r2
                ' Continue While skips the re-copy below, so the source is copied again only after
                ' a failed attempt.
                Continue While
            Catch ex As Exception
                ' Sizes above 2 are halved and rounded up; 2 becomes 1 and 1 becomes 0. A size of
                ' 0 ends the loop.
                If cntOfRs > 2 Then
                    cntOfRs = cntOfRs \ 2 + cntOfRs Mod 2
                Else
                    cntOfRs = cntOfRs \ 2
                End If
                j3 = r + cntOfRs
            End Try
            If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                shh.Range(shh.Cells(base, j1), shh.Cells(base, j2)).Copy()
            Else
                shh.Range(shh.Cells(i, base), shh.Cells(j, base)).Copy()
            End If
        End While
    End Sub

    '复制时修正有合并单元格且被筛选的隐藏的问题
    Private Sub copyPasteFormatFullArea_CopyMerge(src As Excel.Range, target As Excel.Range, rcFlag As CESEnum_TabStyle)
        ' Only the top-left cell of each merged block in src is handled. For every target row (or
        ' column), a block of the same size is merged at the same offset inside target.
        Dim rF As Excel.Range
        For r0 As Integer = 1 To src.Rows.Count
            For c0 As Integer = 1 To src.Columns.Count
                rF = src.Cells(r0, c0)
                ' Comparing MergeArea.Row and Column with the cell's own position picks the anchor
                ' cell, so each merged block is rebuilt once.
                If (Not IsDBNull(rF.MergeCells)) AndAlso CBool(rF.MergeCells) AndAlso rF.MergeArea.Row = rF.Row AndAlso rF.MergeArea.Column = rF.Column Then
                    If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                        For r As Integer = 1 To target.Rows.Count
                            rF.Worksheet.Range(target.Cells(r, c0), target.Cells(r + rF.MergeArea.Rows.Count - 1, c0 + rF.MergeArea.Columns.Count - 1)).Merge()
                        Next
                    Else
                        For c As Integer = 1 To target.Columns.Count
                            rF.Worksheet.Range(target.Cells(r0, c), target.Cells(r0 + rF.MergeArea.Rows.Count - 1, c + rF.MergeArea.Columns.Count - 1)).Merge()
                        Next
                    End If
                End If
            Next
        Next
    End Sub

    '对于插入区是第一行数据，公式需要重新定位
    Private Sub InsertRC_copyFormula_(rcFlag As CESEnum_TabStyle, base As Integer, num As Integer, ByRef sh As Excel.Worksheet, lfn As Integer, ByRef arr() As CESxlType_cell)
        ' lfn is the number of filled entries in arr, counted from index 1. Each formula is
        ' written over base to base + num along its own column (rows) or row (columns).
        Dim rngTmp As Excel.Range
        For lfi As Integer = 1 To lfn
            With arr(lfi)
                If .hasArray Then
                    ' Array formulas are set cell by cell through FormulaArray, one cell per line.
                    For rowVar As Integer = base To base + num
                        If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                            rngTmp = sh.Cells(rowVar, .c)
                        Else
                            rngTmp = sh.Cells(.r, rowVar)
                        End If
                        rngTmp.FormulaArray = CType(.formula, String)
                    Next
                Else
                    If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                        rngTmp = sh.Range(sh.Cells(base, .c), sh.Cells(base + num, .c))
                    Else
                        rngTmp = sh.Range(sh.Cells(.r, base), sh.Cells(.r, base + num))
                    End If
                    ' A text ("@") number format is replaced with the general format string given
                    ' here before the formula is assigned.
                    If Not IsDBNull(rngTmp.NumberFormat) AndAlso CType(rngTmp.NumberFormat, String) = "@" Then
                        rngTmp.NumberFormat = "G/通用格式"
                    End If
                    ' One R1C1 text is assigned to the whole range, so each cell keeps the same
                    ' relative references.
                    rngTmp.FormulaR1C1 = CType(.formula, String)
                End If
            End With
        Next
    End Sub

    '对数据插入时，行列的整体复制过程，每次cells重新赋值，否则有可能会出问题
    '将copyFm行列复制  到copyTo的位置
    'clearCopyFm 是否清除copyFm处的内容
    Private Sub InsertRc_Copy(rcFlag As CESEnum_TabStyle, sh As Excel.Worksheet, copyFm As Integer, copyTo1 As Integer, hasMerge As Boolean, Optional copyTo2 As Integer = 0, Optional clearCopyFm As Boolean = True)
        ' Copies line copyFm onto copyTo1 to copyTo2 across the used span. A copyTo2 of 0 means
        ' the single line copyTo1.
        Dim curCol As Excel.Range
        Dim srcCol As Excel.Range
        Dim targetCol As Excel.Range
        Dim j1 As Integer
        Dim j2 As Integer
        Dim allNotHidden As Boolean
        If rcFlag = CESEnum_TabStyle.CESTab_Row Then
            j1 = sh.UsedRange.Column
            j2 = sh.UsedRange.Columns.Count + sh.UsedRange.Column - 1
        Else
            j1 = sh.UsedRange.Row
            j2 = sh.UsedRange.Rows.Count + sh.UsedRange.Row - 1
        End If
        ' The caller's original copyTo2 is kept because 0 later decides whether pictures are
        ' moved.
        Dim copyTo2_0 As Integer = copyTo2
        If copyTo2 = 0 Then copyTo2 = copyTo1
        allNotHidden = True
        If Not hasMerge Then
            If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                srcCol = sh.Range(sh.Cells(copyFm, j1), sh.Cells(copyFm, j2))
                targetCol = sh.Range(sh.Cells(copyTo1, j1), sh.Cells(copyTo2, j2))
            Else
                srcCol = sh.Range(sh.Cells(j1, copyFm), sh.Cells(j2, copyFm))
                targetCol = sh.Range(sh.Cells(j1, copyTo1), sh.Cells(j2, copyTo2))
            End If
            Try
                ' An exception from the one-shot copy clears allNotHidden, which sends the work
                ' into the run-by-run loop below.
                srcCol.Copy(targetCol)
            Catch ex As Exception
                allNotHidden = False
            End Try
        End If

        Dim j3, j4 As Integer
        If hasMerge OrElse Not allNotHidden Then
            j3 = 0
            j4 = 0
            Dim IsOk As Boolean
            Dim copyFlag As Boolean
            For rr As Integer = j1 To j2
                IsOk = True '可以
                copyFlag = False
                If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                    srcCol = sh.Cells(copyFm, rr)
                    If Not IsDBNull(srcCol.MergeCells) Then
                        If CBool(srcCol.MergeCells) Then
                            If srcCol.MergeArea.Rows.Count > 1 Then
                                ' A merge in the source line only breaks a run when it reaches
                                ' across lines and its first line is at or before copyTo2.
                                If srcCol.MergeArea.Row <= copyTo2 Then
                                    IsOk = False '有问题
                                End If
                            End If
                        End If
                    End If
                Else
                    srcCol = sh.Cells(rr, copyFm)
                    If Not IsDBNull(srcCol.MergeCells) Then
                        If CBool(srcCol.MergeCells) Then
                            If srcCol.MergeArea.Columns.Count > 1 Then
                                If srcCol.MergeArea.Column <= copyTo2 Then
                                    IsOk = False '有问题
                                End If
                            End If
                        End If
                    End If
                End If
                If IsOk Then
                    If j3 = 0 Then j3 = rr
                    j4 = rr
                    ' After a failed one-shot copy, every good cell is flushed at once, so the
                    ' fallback copies cell by cell.
                    If Not allNotHidden Then copyFlag = True
                Else
                    copyFlag = True
                End If
                If rr = j2 Then
                    copyFlag = True
                End If
                If copyFlag AndAlso j3 > 0 Then
                    If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                        srcCol = sh.Range(sh.Cells(copyFm, j3), sh.Cells(copyFm, j4))
                        targetCol = sh.Range(sh.Cells(copyTo1, j3), sh.Cells(copyTo2, j4))
                    Else
                        srcCol = sh.Range(sh.Cells(j3, copyFm), sh.Cells(j4, copyFm))
                        targetCol = sh.Range(sh.Cells(j3, copyTo1), sh.Cells(j4, copyTo2))
                    End If
                    srcCol.Copy(targetCol)
                    j3 = 0
                End If
            Next
        End If
        If copyTo2_0 = 0 Then
            ' Pictures are moved only in single-line mode, using the target and source lines.
            Call DelRC_movePicture_(rcFlag, sh, copyTo1, copyFm)
        End If
        If clearCopyFm Then
            If rcFlag = CESEnum_TabStyle.CESTab_Row Then
                curCol = sh.Range(sh.Cells(copyFm, j1), sh.Cells(copyFm, j2))
            Else
                curCol = sh.Range(sh.Cells(j1, copyFm), sh.Cells(j2, copyFm))
            End If
            For Each rngCell As Excel.Range In curCol.Cells
                With rngCell.MergeArea
                    ' A cell is cleared only when it is the top-left of its merge area. An
                    ' unmerged cell is its own merge area, so each block is cleared once through
                    ' its anchor.
                    If .Row = rngCell.Row AndAlso .Column = rngCell.Column Then .ClearContents()
                End With
            Next
        End If
    End Sub
#End Region
End Class
