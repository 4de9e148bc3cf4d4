' Copies the data of one Excel workbook into a case book built from a chosen template, and runs
' the save-as flow that creates that case book. CaseSaveAs obtains a new case number, registers
' and opens the new book, calls CopyData with events disabled, and then saves. CopyData first
' grows each extensible target table to the record count found in the source, then copies every
' editable field cell by cell. Source positions come from sheet-level names starting with _EST
' (tables) and _ESF (fields), collected by GetNamedDef, with GetDataCount and GetFldBySameRC as
' fallbacks when a name is absent. GetCellVal and SetCellVal work on the top-left cell of merged
' areas, and SetCellVal refuses locked or formula cells.
Imports ESBasic
Imports ESBasic.Helper
Imports System.Collections.Generic
Imports ESBasic.ObjectExt
Imports ESFileAccess
Imports EsBarcode
Imports ESBasic.CallBack
Imports ESBasic.Collections
Imports ProtoBuf
Imports ESBasic.Logger
Imports ESBasic.Security
Imports ESBasic.FileSpace
Imports ESBasic.DictionaryExt
Imports ESBasic.Loggers
Imports CLDBCommon

Partial Public Class ESXlMain
#Region "变量-对象"

#End Region

    ''' <summary>
    ''' Works in two passes over target.XlTables, resizing first and copying second, so the copy
    ''' loops read RecNum and field ranges only after every InsertRow call has run.
    ''' </summary>
    Private Sub CopyData(ByVal srcWb As Microsoft.Office.Interop.Excel.Workbook, ByVal target As XlCaseBook, _
                         ByVal targetWb As Microsoft.Office.Interop.Excel.Workbook)
        ' Keys are bare defined names such as _EST12 for table id 12 or _ESF37 for field id 37; an
        ' empty dictionary sends every table and field to the fallback paths.
        Dim dNamed As Dictionary(Of String, XlRng) = Me.GetNamedDef(srcWb)
        Dim aTabs As New List(Of XlTable)
        For Each tab As XlTable In target.XlTables
            ' SpecialContent and Image tables keep their fixed size and never receive inserted
            ' records.
            If tab.Style = CESEnum_TabStyle.SpecialContent OrElse tab.Style = CESEnum_TabStyle.Image Then
                Continue For
            End If

            ' A table that can extend neither downward nor rightward cannot take inserted records.
            If tab.ExtDownward = False AndAlso tab.ExtRightward = False Then
                Continue For
            End If
            ' bField becomes True at the first field that is not locked, hidden, or a system
            ' update-time or update-operator column; a table made only of such fields is not
            ' resized.
            Dim bField As Boolean = False
            For i = 1 To tab.FieldCount
                Dim fld As XlField = tab(i)
                If fld.isLock OrElse fld.isHidden OrElse fld.StdType = CESEnum_StdType.SysUpdTime OrElse fld.StdType = CESEnum_StdType.SysUpdOperName Then
                    Continue For
                Else
                    bField = True
                    Exit For
                End If
            Next

            If bField = False Then
                Continue For
            End If

            Dim nInsertCount As Integer = 0
            ' A name of _EST plus TabId gives the source record count directly; without one, the
            ' table is queued for position-based matching below.
            If dNamed.Count > 0 AndAlso dNamed.ContainsKey("_EST" & tab.TabId.ToString) Then
                Dim name As XlRng = dNamed("_EST" & tab.TabId.ToString)
                If tab.Style = CESEnum_TabStyle.CommonRow Then
                    ' Example: a named range over rows 5 to 14 holds 10 records; with RecNum 3
                    ' this inserts 7. Zero or a negative result inserts nothing, and records are
                    ' never removed.
                    nInsertCount = name.r2 - name.r1 + 1 - tab.RecNum
                ElseIf tab.Style = CESEnum_TabStyle.CommonCol Then
                    nInsertCount = name.c2 - name.c1 + 1 - tab.RecNum
                End If
            Else
                aTabs.Add(tab)
            End If
            If nInsertCount > 0 Then
                ' The insertion point is one before the table's last row for CommonRow, or one
                ' before its last column for any other style, taken from the current Rng.
                Dim nIdx As Integer = CInt(IIf(tab.Style = CESEnum_TabStyle.CommonRow, tab.Rng.r2 - 1, tab.Rng.c2 - 1))
                target.InsertRow(tab.Style, tab.SheetId, nIdx, nInsertCount, tab, 0, False, False, False, False)
            End If
        Next

        '按照物理坐标对表由小到大排序
        If aTabs.Count > 0 Then
            aTabs.Sort(AddressOf _Sort_Rng)

            For Each tab As XlTable In aTabs
                Dim bFind As Boolean = False
                Dim nInsertCount As Integer = 0
                ' First fallback: any _EST name whose top-left cell equals this table's current
                ' top-left, whatever id the name carries; the first such key in dictionary order
                ' wins.
                If dNamed.Count > 0 Then
                    For Each te In dNamed.Keys
                        If te.StartsWith("_EST") Then
                            Dim name As XlRng = dNamed(te)
                            If name.r1 = tab.Rng.r1 AndAlso name.c1 = tab.Rng.c1 Then
                                If tab.Style = CESEnum_TabStyle.CommonRow Then
                                    nInsertCount = name.r2 - name.r1 + 1 - tab.RecNum
                                ElseIf tab.Style = CESEnum_TabStyle.CommonCol Then
                                    nInsertCount = name.c2 - name.c1 + 1 - tab.RecNum
                                End If
                                bFind = True
                                Exit For
                            End If
                        End If
                    Next
                End If
                ' Second fallback: count consecutive non-empty records in the source at the
                ' table's own position.
                If Not bFind Then
                    nInsertCount = Me.GetDataCount(srcWb, tab) - tab.RecNum
                End If

                If nInsertCount > 0 Then
                    Dim nIdx As Integer = CInt(IIf(tab.Style = CESEnum_TabStyle.CommonRow, tab.Rng.r2 - 1, tab.Rng.c2 - 1))
                    target.InsertRow(tab.Style, tab.SheetId, nIdx, nInsertCount, tab, 0, False, False, False, False)
                End If
            Next
        End If

        ' Covers every table, including SpecialContent, Image and tables skipped while resizing;
        ' only locked, hidden and system update fields are left out.
        For Each tab As XlTable In target.XlTables
            For i = 1 To tab.FieldCount
                Dim fld As XlField = tab(i)
                If fld.isLock OrElse fld.isHidden OrElse fld.StdType = CESEnum_StdType.SysUpdTime OrElse fld.StdType = CESEnum_StdType.SysUpdOperName Then
                    Continue For
                End If

                ' Only the top-left corner of the _ESF range is used; how many cells are copied
                ' depends on the target table's style.
                If dNamed.Count > 0 AndAlso dNamed.ContainsKey("_ESF" & fld.fldId.ToString) Then
                    Dim name As XlRng = dNamed("_ESF" & fld.fldId.ToString)
                    If tab.Style = CESEnum_TabStyle.SpecialContent Then
                        Dim val As Object = Me.GetCellVal(srcWb, name.sheetIdx, name.r1, name.c1)
                        Me.SetCellVal(targetWb, fld.Rng.sheetIdx, fld.Rng.r1, fld.Rng.c1, val)
                    ElseIf tab.Style = CESEnum_TabStyle.CommonRow Then
                        ' One value per record, RecNum times, walking down from the named cell in
                        ' the source and from the field's first row in the target; RecNum 0 copies
                        ' nothing.
                        For r = 0 To tab.RecNum - 1
                            Dim val As Object = Me.GetCellVal(srcWb, name.sheetIdx, name.r1 + r, name.c1)
                            Me.SetCellVal(targetWb, fld.Rng.sheetIdx, fld.Rng.r1 + r, fld.Rng.c1, val)
                        Next
                    ElseIf tab.Style = CESEnum_TabStyle.CommonCol Then
                        For c = 0 To tab.RecNum - 1
                            Dim val As Object = Me.GetCellVal(srcWb, name.sheetIdx, name.r1, name.c1 + c)
                            Me.SetCellVal(targetWb, fld.Rng.sheetIdx, fld.Rng.r1, fld.Rng.c1 + c, val)
                        Next
                    ElseIf tab.Style = CESEnum_TabStyle.Image Then
                        ' Image fields copy a block the size of the target field, read from the
                        ' source starting at the named cell.
                        For ir = 0 To fld.Rng.r2 - fld.Rng.r1
                            For ic = 0 To fld.Rng.c2 - fld.Rng.c1
                                Dim val As Object = Me.GetCellVal(srcWb, name.sheetIdx, name.r1 + ir, name.c1 + ic)
                                Me.SetCellVal(targetWb, fld.Rng.sheetIdx, fld.Rng.r1 + ir, fld.Rng.c1 + ic, val)
                            Next
                        Next

                    End If
                Else
                    ' Without an _ESF name, the source position comes from GetFldBySameRC,
                    ' searched over the target's own tables; the copy shapes below match the named
                    ' case.
                    Dim name As XlRng = Me.GetFldBySameRC(target.XlTables, tab, fld)
                    If tab.Style = CESEnum_TabStyle.SpecialContent Then
                        Dim val As Object = Me.GetCellVal(srcWb, name.sheetIdx, name.r1, name.c1)
                        Me.SetCellVal(targetWb, fld.Rng.sheetIdx, fld.Rng.r1, fld.Rng.c1, val)
                    ElseIf tab.Style = CESEnum_TabStyle.CommonRow Then
                        For r = 0 To tab.RecNum - 1
                            Dim val As Object = Me.GetCellVal(srcWb, name.sheetIdx, name.r1 + r, name.c1)
                            Me.SetCellVal(targetWb, fld.Rng.sheetIdx, fld.Rng.r1 + r, fld.Rng.c1, val)
                        Next
                    ElseIf tab.Style = CESEnum_TabStyle.CommonCol Then
                        For c = 0 To tab.RecNum - 1
                            Dim val As Object = Me.GetCellVal(srcWb, name.sheetIdx, name.r1, name.c1 + c)
                            Me.SetCellVal(targetWb, fld.Rng.sheetIdx, fld.Rng.r1, fld.Rng.c1 + c, val)
                        Next
                    ElseIf tab.Style = CESEnum_TabStyle.Image Then
                        For ir = 0 To fld.Rng.r2 - fld.Rng.r1
                            For ic = 0 To fld.Rng.c2 - fld.Rng.c1
                                Dim val As Object = Me.GetCellVal(srcWb, name.sheetIdx, name.r1 + ir, name.c1 + ic)
                                Me.SetCellVal(targetWb, fld.Rng.sheetIdx, fld.Rng.r1 + ir, fld.Rng.c1 + ic, val)
                            Next
                        Next

                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Counts the records present in the source for a table, using the target table's sheet id,
    ''' starting row or column, and each field's column or row as source coordinates.
    ''' </summary>
    Private Function GetDataCount(ByVal wb As Microsoft.Office.Interop.Excel.Workbook, ByVal tab As XlTable) As Integer
        If tab.Style = CESEnum_TabStyle.SpecialContent OrElse tab.Style = CESEnum_TabStyle.Image Then
            Return 0
        End If

        Dim sht As Microsoft.Office.Interop.Excel.Worksheet = wb.Sheets(tab.SheetId)
        ' idx starts at the table's first row for CommonRow, or its first column otherwise, and
        ' advances one record per loop.
        Dim idx As Integer = CInt(IIf(tab.Style = CESEnum_TabStyle.CommonRow, tab.Rng.r1, tab.Rng.c1))
        Dim bFinish As Boolean

        ' A record is empty when every field cell is numeric zero or converts to an empty string;
        ' the first empty record ends the loop, which has no other upper bound.
        Do
            bFinish = True
            For i = 1 To tab.FieldCount
                Dim fld As XlField = tab(i)
                Dim rng1 As Microsoft.Office.Interop.Excel.Range
                If tab.Style = CESEnum_TabStyle.CommonRow Then
                    rng1 = sht.Cells(idx, fld.Rng.c1)
                ElseIf tab.Style = CESEnum_TabStyle.CommonCol Then
                    rng1 = sht.Cells(fld.Rng.r1, idx)
                End If
                Dim val As Object = rng1.Value2
                ' Numeric zero counts as empty, so a record holding only zeros stops the count.
                If IsNumeric(val) Then
                    If val <> 0 Then
                        bFinish = False
                    End If
                Else
                    If CStr(val) <> "" Then
                        bFinish = False
                    End If
                End If

                If bFinish = False Then
                    Exit For
                End If
            Next

            If bFinish Then
                Exit Do
            Else
                idx += 1
            End If
        Loop

        ' Example: a table starting at row 5 with data in rows 5, 6 and 7 and row 8 empty ends
        ' with idx 8 and returns 3; an empty first record returns 0.
        Return idx - CInt(IIf(tab.Style = CESEnum_TabStyle.CommonRow, tab.Rng.r1, tab.Rng.c1))
    End Function

    Private Function GetNamedDef(ByVal wb As Microsoft.Office.Interop.Excel.Workbook) As Dictionary(Of String, XlRng)
        Dim dic As New Dictionary(Of String, XlRng)

        For Each sht As Microsoft.Office.Interop.Excel.Worksheet In wb.Sheets
            ' Only names reached through each worksheet's own Names collection are examined.
            For Each nm As Microsoft.Office.Interop.Excel.Name In sht.Names
                ' Removing the SheetName! prefix makes the keys match the _EST and _ESF id lookups
                ' in CopyData.
                Dim name As String = nm.Name.Replace(sht.Name & "!", "")
                If name.StartsWith("_ESF") OrElse name.StartsWith("_EST") Then
                    Dim rng As New XlRng
                    ' r1 and c1 come from the first cell, r2 and c2 from the last, with the
                    ' worksheet's Index as sheet number; B3:D4 on sheet 2 becomes rows 3 to 4,
                    ' columns 2 to 4, sheet 2.
                    With nm.RefersToRange
                        rng.SetRng(.Row, .Column, .Row + .Rows.Count - 1, .Column + .Columns.Count - 1, sht.Index)
                    End With
                    ' Dictionary.Add throws when the same bare name occurs on two sheets, ending
                    ' the whole lookup.
                    dic.Add(name, rng)
                End If
            Next
        Next

        Return dic
    End Function

    ''' <summary>
    ''' 根据目标字段的物理坐标，获取源Book的对应字段，如果没有，根据目标字段所在表的类型（列表、正文...），获取源表中相同位置（行号(正文行表)和列号（正文列表））的字段，如果没有，返回目标字段的物理坐标
    ''' </summary>
    ''' <param name="srcFld">在源Book中找到的相同字段</param>
    Private Function GetFldBySameRC(ByVal tabs As XlTables, ByVal tab As XlTable, ByVal fld As XlField, Optional ByRef srcFld As XlField = Nothing) As XlRng
        ' First search: a field whose Rng0 top-left equals fld's Rng0 top-left; its current Rng is
        ' returned and the field is handed back through srcFld. When tabs contains fld, as in
        ' CopyData, this search always finds a field, at the latest fld itself.
        For Each xtab As XlTable In tabs
            For i = 1 To xtab.FieldCount
                Dim xfld As XlField = xtab(i)
                If xfld.Rng0.r1 = fld.Rng0.r1 AndAlso xfld.Rng0.c1 = fld.Rng0.c1 Then
                    srcFld = xfld
                    Return xfld.Rng
                End If
            Next
        Next

        ' Single-cell and image tables have no record offset to map, so the field's own range is
        ' returned.
        If tab.Style = CESEnum_TabStyle.SpecialContent OrElse tab.Style = CESEnum_TabStyle.Image Then
            Return fld.Rng
        End If

        ' Third search: a CommonRow table starting on the same Rng0 row whose column span overlaps
        ' this table's, or a CommonCol table matched the same way by column and row span; the
        ' comparisons are strict, so spans sharing only one edge column or row do not match.
        For Each xtab As XlTable In tabs
            If xtab.Style = CESEnum_TabStyle.SpecialContent Then
                Continue For
            ElseIf xtab.Style = CESEnum_TabStyle.CommonRow AndAlso xtab.Rng0.r1 = tab.Rng0.r1 AndAlso xtab.Rng0.c2 > tab.Rng0.c1 AndAlso xtab.Rng0.c1 < tab.Rng0.c2 Then

                Dim nDlt As Integer = xtab.Rng0.c1 - tab.Rng0.c1
                ' Keeps the field's column offset within its table, shifted by the gap between the
                ' two tables' Rng0 starts. Example: tab.Rng0.c1 2 and xtab.Rng0.c1 4 give nDlt 2;
                ' with xtab.Rng.c1 4, tab.Rng.c1 2 and fld.Rng.c1 5, nC is 4 - 2 + 3 = 5.
                Dim nC As Integer = xtab.Rng.c1 - nDlt + (fld.Rng.c1 - tab.Rng.c1)
                Dim xRng As New XlRng
                ' The returned range has the field's own height and width, anchored at xtab's
                ' first row.
                xRng.SetRng(xtab.Rng.r1, nC, xtab.Rng.r1 + fld.Rng.r2 - fld.Rng.r1, nC + fld.Rng.c2 - fld.Rng.c1, fld.Rng.sheetIdx)
                Return xRng
            ElseIf xtab.Style = CESEnum_TabStyle.CommonCol AndAlso xtab.Rng0.c1 = tab.Rng0.c1 AndAlso xtab.Rng0.r2 > tab.Rng0.r1 AndAlso xtab.Rng0.r1 < tab.Rng0.r2 Then
                Dim nDlt As Integer = xtab.Rng0.r1 - tab.Rng0.r1
                ' The same mapping along rows, anchored at xtab's first column.
                Dim nR As Integer = xtab.Rng.r1 - nDlt + (fld.Rng.r1 - tab.Rng.r1)
                Dim xRng As New XlRng
                xRng.SetRng(nR, xtab.Rng.c1, nR + fld.Rng.r2 - fld.Rng.r1, xtab.Rng.c1 + fld.Rng.c2 - fld.Rng.c1, fld.Rng.sheetIdx)
                Return xRng
            End If
        Next

        ' With no match anywhere, the field reads from its own coordinates in the source.
        Return fld.Rng
    End Function

    ''' <summary>
    ''' Copies one cell and, for picture or link fields, the attached file too; the target cell uses
    ''' the same sheet index sh as the source. When srcFld is supplied, srcBook, targetBook and
    ''' targetFld are used without checks, so they must be supplied as well.
    ''' </summary>
    Private Sub CopyCellValue(ByVal wb As Microsoft.Office.Interop.Excel.Workbook, ByVal sh As Integer, ByVal r As Integer, ByVal c As Integer, _
                                 ByVal target As Microsoft.Office.Interop.Excel.Workbook, ByVal targetR As Integer, ByVal targetC As Integer, _
                                 Optional ByVal srcBook As XlCaseBook = Nothing, Optional ByVal srcFld As XlField = Nothing, _
                                 Optional ByVal targetBook As XlCaseBook = Nothing, Optional ByVal targetFld As XlField = Nothing, Optional ByRef bChg As Boolean = False)

        Dim val As Object = GetCellVal(wb, sh, r, c)
        ' A False return from SetCellVal (locked or formula cell) ends the copy here; bChg is
        ' passed through so the caller learns whether the value differed.
        If SetCellVal(target, sh, targetR, targetC, val, bChg) Then
            '图片或超链接
            If srcFld Is Nothing Then
                Return
            End If
            If (targetFld.BaseType = CESEnum_BaseType.Link OrElse targetFld.BaseType = CESEnum_BaseType.Pic) AndAlso _
                (srcFld.BaseType = CESEnum_BaseType.Link OrElse srcFld.BaseType = CESEnum_BaseType.Pic) Then
                ' The file is requested as a picture or a link according to the source field's
                ' type, addressed by the source row and column.
                Dim path As String = srcBook.GetFilePath(srcBook.KK, srcFld.fldId, r, c, CType(CInt(IIf(srcFld.BaseType = CESEnum_BaseType.Pic, CESEnum_PicOrLink.Pic, CESEnum_PicOrLink.Link)), CESEnum_PicOrLink))
                If Not String.IsNullOrEmpty(path) Then
                    ' The file is copied into the target workbook's folder under a free name, and
                    ' the copy's path is what gets attached.
                    path = CopyFile(path, target.Path)
                    If targetFld.BaseType = CESEnum_BaseType.Pic Then
                        targetBook.AddPicture(path, sh, targetR, targetC, targetFld.FileSizeLimit, targetFld.AutoCompress)
                    Else
                        targetBook.AddLink(path, sh, targetR, targetC, targetFld.FileSizeLimit, CStr(val))
                    End If
                    ' Runs once for each attached file, after it is added.
                    Me.AutoSaveAfterFill()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the full path of the copy. While the name is taken in dir, a name made of the
    ''' current tick count plus the original extension is tried instead.
    ''' </summary>
    Private Function CopyFile(ByVal path As String, ByVal dir As String) As String
        Dim fileName As String = IO.Path.GetFileName(path)
        Do While IO.File.Exists(dir + "\" + fileName)
            fileName = Date.Now.Ticks.ToString & IO.Path.GetExtension(path)
        Loop
        IO.File.Copy(path, dir + "\" + fileName)
        Return dir + "\" + fileName
    End Function

    ''' <summary>
    ''' Reading the merge area's top-left cell gives every cell inside a merged block the block's
    ''' value; Value2 returns dates and currency as plain numbers.
    ''' </summary>
    Private Function GetCellVal(ByVal wb As Microsoft.Office.Interop.Excel.Workbook, ByVal sh As Integer, ByVal r As Integer, ByVal c As Integer) As Object
        Dim sheet As Microsoft.Office.Interop.Excel.Worksheet = TryCast(wb.Sheets.Item(sh), Microsoft.Office.Interop.Excel.Worksheet)
        Dim rng As Microsoft.Office.Interop.Excel.Range = sheet.Cells(r, c)
        Return (TryCast(rng.MergeArea.Cells(1, 1), Microsoft.Office.Interop.Excel.Range)).Value2
    End Function

    ''' <summary>
    ''' Writes val into the top-left cell of the merged area at (r, c) and returns True, or returns
    ''' False without writing when the cell is locked or that top-left cell holds a formula; bChg is
    ''' set only when a write happens.
    ''' </summary>
    Private Function SetCellVal(ByVal wb As Microsoft.Office.Interop.Excel.Workbook, ByVal sh As Integer, ByVal r As Integer, ByVal c As Integer, ByVal val As Object, Optional ByRef bChg As Boolean = False) As Boolean
        Dim sheet As Microsoft.Office.Interop.Excel.Worksheet = TryCast(wb.Sheets.Item(sh), Microsoft.Office.Interop.Excel.Worksheet)
        Dim rng0 As Microsoft.Office.Interop.Excel.Range = sheet.Cells(r, c)
        ' Locked is read whatever the sheet's protection state.
        Dim bLock As Boolean = CBool(rng0.Locked)
        ' A cell inside a merged block has a different address from its merge area, so the lock
        ' state of the whole merge area decides instead.
        If Not IsDBNull(rng0.MergeCells) AndAlso CBool(rng0.MergeCells) AndAlso rng0.Address <> CType(rng0.Cells(1, 1), Microsoft.Office.Interop.Excel.Range).MergeArea.Address Then
            bLock = CBool(CType(rng0.Cells(1, 1), Microsoft.Office.Interop.Excel.Range).MergeArea.Locked)
        End If

        If bLock = True Then
            Return False
        Else
            If TryCast(rng0.MergeArea.Cells(1, 1), Microsoft.Office.Interop.Excel.Range).HasFormula Then
                Return False
            Else
                ' Object.Equals compares by value, so writing 5.0 over 5.0 leaves bChg False while
                ' the method still returns True.
                bChg = Not Object.Equals(TryCast(rng0.MergeArea.Cells(1, 1), Microsoft.Office.Interop.Excel.Range).Value2, val)
                TryCast(rng0.MergeArea.Cells(1, 1), Microsoft.Office.Interop.Excel.Range).Value2 = val
                Return True
            End If
        End If
    End Function

#Region "BookSaveAs"
    ''' <summary>
    ''' Creates a new case book from a template the user picks, fills it from the currently active
    ''' workbook and saves it. Any exception, including the one raised when the new book fails to
    ''' show, is reported through ErrorControl and ends the method.
    ''' </summary>
    Private Sub CaseSaveAs()
        Try
            '如果当前没有打开的Workbook
            If g_oOperator.WorkbooksCount = 0 Then
                Return
            End If

            '选择生成全新文件还是基于模板

            Dim nTmpBookId As String = ""
            Dim sTmpBookTitle As String = ""

            ' m_bShowDialog is True only while the template dialog is open.
            m_bShowDialog = True
            ShowForm_SelectTmpToFill(nTmpBookId, sTmpBookTitle)
            m_bShowDialog = False

            ' An empty template id after the dialog means the user cancelled.
            If nTmpBookId = "" Then                 'Cancel
                Return
            End If


            Dim strKK As String = ""
            Dim strCreator As String = ""
            Dim strCaseCode As String = ""
            Dim strPigeonHoleId As String = ""
            Dim strCaseSubject As String = ""
            Dim nSubLibId As Integer = 0
            Dim strLibDesc As String = ""
            Dim strWkDirRel As String = ""
            Dim strTmpIdKkId As String = ""
            Dim strRelPath As String = ""
            Dim strOptBookTitle As String = ""

            ' m_oActBook and the active workbook are read again below as the target, so the source
            ' is captured here; srcCaseBook can be Nothing, which selects the three-argument
            ' CopyData.
            Dim srcCaseBook As XlCaseBook = m_oActBook

            Dim bSync As Boolean = False
            '抢新卷号
            If Not g_oEMnew.CaseNew(nTmpBookId, _
                                    strKK, strCaseCode, strPigeonHoleId, strCaseSubject, nSubLibId, strLibDesc, _
                                    strWkDirRel, strTmpIdKkId, strRelPath, strOptBookTitle, bSync, 0, "", False) Then
                ' CaseNew fills the ByRef strings with the new case's key, codes, folders and
                ' titles; if it fails, its error is shown and nothing further runs.
                ErrorControl.EchoError(AppInstance.ExcelAppHwnd, g_oEMnew.ErrNumber, g_oEMnew.ErrDescription, "", True, False)
                Return
            End If

            Dim srcBook As Microsoft.Office.Interop.Excel.Workbook = m_oXl.ActiveWorkbook

            RegNewBook_(CESEnum_BookType.BkCase, strKK, nTmpBookId, sTmpBookTitle, False, strWkDirRel, strCaseCode, True, strPigeonHoleId, _
                           nSubLibId, strLibDesc, strCaseSubject, False, False, False, False, False, CESEnum_fileFormat.ModelDoc, False, True, Nothing, False, -1, False, False)

            'Copy
            g_oOperator.openBook(DBHelper.GetKKWkDir(g_newConnState, ""), strKK, CESEnum_BookType.BkCase)


            ' A freshly opened book without a FullName takes the case key as its name and is added
            ' to m_oBooks.
            If String.IsNullOrEmpty(m_oActBook.FullName) Then
                m_oActBook.FullName = strKK
                m_oBooks.Add(m_oActBook)
            End If

            InitOperatorBookProp(CESEnum_BookType.BkCase)

            Dim targetBook As XlCaseBook = m_oActBook
            If Not targetBook.Show(strTmpIdKkId, strRelPath, strOptBookTitle, False, strCaseCode <> "", False, g_oHome.WorkSectionPromptStyle, False) Then
                ' Turns a failed Show into an exception for the outer handler, skipping copy and
                ' save.
                Err.Raise(targetBook.ErrNumber, , targetBook.ErrDescription)
            End If

            Dim bEnvChanged As Boolean = False
            Try
                ' Events stay off during the copy, and they are switched back on only if
                ' EnableEvent reports that it changed the state.
                bEnvChanged = g_oOperator.EnableEvent(False)
                ' A case-book source uses the overload that takes both the case book and its
                ' workbook; otherwise the name- and position-based copy in this file runs.
                If srcCaseBook IsNot Nothing Then
                    Me.CopyData(srcCaseBook, srcBook, targetBook, m_oXl.ActiveWorkbook, False)
                Else
                    Me.CopyData(srcBook, targetBook, m_oXl.ActiveWorkbook)
                End If
            Catch ex As Exception
                ' A copy failure is reported, but the caption update and save below still run.
                ErrorControl.EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, Err.Source, True, False)
            Finally
                If bEnvChanged Then
                    g_oOperator.EnableEvent(True)
                End If
            End Try


            g_oOperator.SetWinCaption(BookCaption_(CESEnum_BookType.BkCase, sTmpBookTitle, False, True, Not nSubLibId = 0, False, False, ""), False)

            Me.CaseSave_(False, False, False, True, False, False)
        Catch ex As Exception
            ErrorControl.EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, Err.Source, True, False)
        End Try

    End Sub

#End Region
End Class
