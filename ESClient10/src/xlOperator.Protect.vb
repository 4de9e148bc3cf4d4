' Helpers for the Excel interop object m_oXl that read merged-cell values into an array, lock
' formula cells, paste clipboard values into a possibly merged selection, protect and unprotect a
' workbook and its sheets, and recover field positions from sheet-level names. ProtectBook
' protects the workbook, then calls protectSheet for each requested sheet and leaves the active
' sheet until last. Sheet-level names containing "!_ES", such as the "_ESF" field names read by
' setFldRCByXlsFile, are removed by RemoveDtNames. setFldFormat parses its XML into the shared
' m_oXml document.
Imports stdole
Imports System.Windows.Forms
Imports WPS = Microsoft.Office.Interop.Excel
Imports EsXlUI.modXlUI

Partial Public Class xlOperator
    Inherits System.Runtime.InteropServices.StandardOleMarshalObject
    Implements IOperator


    ''' <summary>
    ''' Fills va, a 1-based array with one slot per cell of rows r1..r2 and columns c1..c2, so that
    ''' each slot covered by a merged area holds that area's top-left Value2; slots outside merged
    ''' areas are left as they are.
    ''' </summary>
    Private Sub GetRngVal_procMerged_(ByRef va(,) As Object, ByRef sh As Microsoft.Office.Interop.Excel.Worksheet, ByRef rng As Microsoft.Office.Interop.Excel.Range, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
        Dim r As Integer, c As Integer, i As Integer, j As Integer, v As Object
        Dim rngMerge As WPS.Range, mgRow As Integer, mgCol As Integer, mgCnt As Integer, mrRow As Integer, mrCol As Integer, sAddr As String
        Dim rstRow As Integer, rstCol As Integer
        Dim oldMerge As Object
        Dim cf As Microsoft.Office.Interop.Excel.CellFormat

        ' MergeCells is DBNull for a mix of merged and unmerged cells, and True only when every
        ' cell is merged. When every cell lies in one merged area, the top-left value is copied
        ' into every slot of va.
        If Not IsDBNull(rng.MergeCells) AndAlso CBool(rng.MergeCells) Then
            If CType(rng.Cells(1, 1), WPS.Range).MergeArea.Address(, , Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1) = CType(rng.Cells(rng.Rows.Count, rng.Columns.Count), WPS.Range).MergeArea.Address(, , Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1) Then
                v = CType(CType(rng.Cells(1, 1), WPS.Range).MergeArea.Cells(1, 1), WPS.Range).Value2
                ' The array extent follows the bounds passed in, e.g. r1=3, r2=5 gives 3 rows.
                rstRow = r2 - r1 + 1
                rstCol = c2 - c1 + 1
                For c = 1 To rstCol
                    For r = 1 To rstRow
                        va(r, c) = v
                    Next r
                Next c
                Exit Sub
            End If
        End If

        ' FindFormat is application-wide, so its MergeCells setting is saved and Clear drops any
        ' other format criteria, leaving merge status as the only filter for the format search
        ' below.
        cf = m_oXl.Application.FindFormat
        oldMerge = cf.MergeCells
        cf.Clear()
        cf.MergeCells = True
        cf = Nothing
        ' An empty search string with SearchFormat True matches cells by format alone; the search
        ' starts after the top-left cell and wraps round the range.
        rngMerge = rng.Find("", rng.Cells(1, 1), , , Microsoft.Office.Interop.Excel.XlSearchOrder.xlByColumns, Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, , , True)

        If Not rngMerge Is Nothing Then
            ' Addresses are stored lower-cased and comma-delimited, so Contains(",$a$1,") matches
            ' only that exact address and never "$a$10".
            sAddr = ","
            Do
                sAddr = sAddr & LCase(rngMerge.Address(, , Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1)) & ","
                mrRow = rngMerge.MergeArea.Rows.Count
                mrCol = rngMerge.MergeArea.Columns.Count
                ' A merge one row high in a single-column range, or one column wide in a
                ' single-row range, and any merge with no row or column overlap, leaves va
                ' unchanged.
                If c1 = c2 And mrRow = 1 Then
                    '单列
                ElseIf r1 = r2 And mrCol = 1 Then
                    '单行
                ElseIf c1 > rngMerge.Column + mrCol - 1 Or c2 < rngMerge.Column Then
                    '无列重叠
                ElseIf r2 < rngMerge.Row Or r1 > rngMerge.Row + mrRow - 1 Then
                    '无行重叠
                Else
                    With CType(rngMerge.Cells(1, 1), WPS.Range)
                        v = .Value2
                        mgRow = .Row
                        mgCol = .Column
                    End With

                    ' The overlap is clipped to the range. When the merge starts inside the range
                    ' only its bottom and right edges are trimmed; otherwise its start is first
                    ' moved to r1/c1. Example: rows 3..5, merge at row 2 spanning 3 rows gives
                    ' mrRow = 2+3-3 = 2, covering rows 3 and 4.
                    If r1 <= mgRow And c1 <= mgCol Then
                        If mgCol + mrCol - 1 > c2 Then
                            mrCol = c2 - mgCol + 1
                        End If
                        If mgRow + mrRow - 1 > r2 Then
                            mrRow = r2 - mgRow + 1
                        End If
                    Else
                        If r1 > mgRow And mgRow + mrRow - 1 >= r1 Then
                            mrRow = mgRow + mrRow - r1
                        End If
                        If c1 > mgCol And mgCol + mrCol - 1 >= c1 Then
                            mrCol = mgCol + mrCol - c1
                        End If
                        If Math.Max(r1, mgRow) + mrRow - 1 > r2 Then
                            mrRow = r2 - Math.Max(r1, mgRow) + 1
                        End If
                        If Math.Max(c1, mgCol) + mrCol - 1 > c2 Then
                            mrCol = c2 - Math.Max(c1, mgCol) + 1
                        End If
                    End If
                    For c = 1 To mrCol
                        For r = 1 To mrRow
                            ' Maps a sheet row to an array row: with r1=3 and mgRow=5, r=1 goes to
                            ' slot 5-3+1=3; when the merge starts above r1, filling starts at slot
                            ' 1.
                            va(IIf(r1 > mgRow, r, mgRow - r1 + r), IIf(c1 > mgCol, c, mgCol - c1 + c)) = v
                        Next r
                    Next c
                End If

                If Not rngMerge Is Nothing Then
                    ' Later searches continue after the last hit. The loop ends when Find returns
                    ' Nothing, hits an unmerged cell, or returns an address already in sAddr after
                    ' wrapping.
                    rngMerge = rng.Find("", rngMerge, , , Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, , , True)
                Else
                    rngMerge = rng.Find("", rng.Cells(1, 1), , , Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, , , True)
                End If
            Loop While Not rngMerge Is Nothing AndAlso CBool(rngMerge.MergeCells) AndAlso Not sAddr.Contains("," & LCase(rngMerge.Address(, , Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1)) & ",")
        End If

        ' If the saved value was True the current setting already matches it, so only False or
        ' DBNull is written back.
        If Not IsDBNull(oldMerge) AndAlso CBool(oldMerge) Then
            '不用理会
        Else
            m_oXl.Application.FindFormat.MergeCells = oldMerge
        End If

    End Sub

    ''' <summary>
    ''' Sets Locked on every cell of each sheet in the active workbook; an exception on one sheet is
    ''' ignored and the loop moves to the next.
    ''' </summary>
    Public Sub lockAllSheets()
        For Each ws As WPS.Worksheet In m_oXl.ActiveWorkbook.Worksheets
            Try
                ws.Cells.Locked = True
            Catch ex As Exception

            End Try

        Next
    End Sub

    ''' <summary>
    ''' Returns True when the range contains any formula. Whatever flag is passed in, isSingleCell
    ''' ends up equal to isSingleCell_(rng).
    ''' </summary>
    Public Function LockFormula(sheetId As Integer, r1 As Integer, c1 As Integer, r2 As Integer, _
                                               c2 As Integer, isSingleCell As Boolean) As Boolean
        Dim hasFormula As Boolean
        Dim sh As WPS.Worksheet = m_oXl.ActiveWorkbook.Worksheets(sheetId)
        Dim rng As WPS.Range = sh.Range(sh.Cells(r1, c1), sh.Cells(r2, c2))
        Dim rngFind As WPS.Range
        '20091019:禁用合并单元格的起始单元格的特殊功能，因为程序可能不知道。源锁定，目标解锁，如果粘贴到起始单元格的话，可能破坏规则！！

        If isSingleCell Then
            If Not isSingleCell_(rng) Then isSingleCell = False
        Else
            isSingleCell = isSingleCell_(rng)
        End If
        If isSingleCell Then
            If CType(rng.Cells(1, 1), WPS.Range).HasFormula Then
                hasFormula = True
                LockRng(rng, True, True, EsXlUI.CESEnum_SetPromptStyleType.SetPromptStyle_Null)

            End If
        Else
            ' Nothing from the special-cells search is treated as meaning the range holds no
            ' formulas.
            rngFind = MyFindSpecialCellsNoEvent(rng, Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeFormulas)
            If Not rngFind Is Nothing Then
                hasFormula = True


                ' When every cell of the range is a formula, the found range has the same address
                ' and is passed to LockRng once with False as its second argument; otherwise each
                ' formula cell is passed separately with True.
                If rng.Address(, , Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1) = rngFind.Address(, , Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1) Then
                    LockRng(rngFind, False, True, EsXlUI.CESEnum_SetPromptStyleType.SetPromptStyle_Null)
                Else
                    For Each r As WPS.Range In rngFind
                        LockRng(r, True, True, EsXlUI.CESEnum_SetPromptStyleType.SetPromptStyle_Null)
                    Next
                End If

            End If
        End If

        Return hasFormula
    End Function

    Public Function CellIsLocked() As Boolean
        Try
            ' If the selection is not a range or reading Locked fails, the exception is swallowed
            ' and the function returns False, its default value.
            Dim rng As WPS.Range = m_oXl.Selection
            '20080705: AV报错
            CellIsLocked = CBool(rng.Cells(1, 1).Locked)
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Pastes clipboard values into the selection and does nothing when the clipboard holds no
    ''' text. It tries three paste methods in turn, and only a failure of the last is rethrown, as a
    ''' new exception carrying the message alone.
    ''' </summary>
    Public Sub PasteVOnly()
        Dim r As WPS.Range
        Dim sh As WPS.Worksheet
        Dim pasts As Boolean
        Dim errs As String
        Dim txt1 As String

        r = m_oXl.Selection
        sh = m_oXl.ActiveSheet
        '复制表格范围
        txt1 = CesClipBoard.GetText
        If Len(txt1) = 0 Then
            Return
        End If
        pasts = False
        If Not IsDBNull(r.MergeCells) AndAlso CBool(r.MergeCells) Then
            Dim rng As WPS.Range
            rng = r.Cells(1, 1)
            ' A fully merged selection is unmerged before pasting and merged again afterwards.
            r.MergeCells = False
            '假定未设置过ClipBoard
            Dim txt As String = CesClipBoard.GetText
            ' The text read before unmerging is put back if the clipboard now holds something
            ' else.
            If txt <> txt1 And txt1 <> "" Then
                CesClipBoard.SetText(txt1)
            End If

            Try
                r.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Microsoft.Office.Interop.Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, False, False)
                pasts = True
            Catch ex As Exception
                errs = ex.Message
            End Try

            If Not pasts Then
                Try
                    ' The second attempt pastes in the clipboard format whose name comes from
                    ' resource R40712.
                    sh.PasteSpecial(ResourceExternal.LoadResString("R40712"), False, False)
                    pasts = True
                Catch ex As Exception
                    errs = ex.Message
                End Try
            End If
            If Not pasts Then
                Try
                    sh.Paste()
                Catch ex As Exception
                    Throw New Exception(ex.Message)
                End Try
            End If

            ' Merge is applied to the whole selection, so it becomes a single merged area.
            r.Merge()

        Else
            Try
                r.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Microsoft.Office.Interop.Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, False, False)
                pasts = True
            Catch ex As Exception
                errs = ex.Message
            End Try

            If Not pasts Then
                Try
                    sh.PasteSpecial(ResourceExternal.LoadResString("R40712"), False, False)
                    pasts = True
                Catch ex As Exception
                    errs = ex.Message
                End Try
            End If
            If Not pasts Then
                Try
                    sh.Paste()
                Catch ex As Exception
                    Throw New Exception(ex.Message)
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' sheetIds is "*" or a comma-separated list of 1-based sheet indexes, and an entry CInt cannot
    ''' convert raises an exception that is reported by ShowError. Returns True if at least one
    ''' protectSheet call succeeded; a workbook name that cannot be found returns False.
    ''' </summary>
    Function ProtectBook(sheetIds As String, pwd As String, SelLockedCell As Boolean, setFormat As Boolean, Optional fileName As String = "", Optional ByRef sheetIdsProtected As String = "") As Boolean
        Dim bRtn As Boolean = False, i As Integer, j As Integer, isCurShSet As Boolean, bk As Microsoft.Office.Interop.Excel.Workbook
        ' The stored workbook password is replaced only by a non-empty pwd.
        If Not String.IsNullOrEmpty(pwd) Then m_sProtectBookPwd = pwd
        Try
            bk = Nothing
            If fileName <> "" Then
                Try
                    bk = m_oXl.Workbooks(fileName)
                Catch ex As Exception
                    Return False
                End Try

            Else
                bk = m_oXl.ActiveWorkbook
            End If
            ' The second argument protects workbook structure.
            bk.Protect(pwd, True)

            i = CType(bk.ActiveSheet, WPS.Worksheet).Index
            ' On this branch only the active sheet can be protected. sheetIdsProtected records
            ' which active-sheet indexes have been handled, and an index already in it makes the
            ' call return False.
            If modAddin.g_bEqualOrGreaterExcel2013 Then
                '当前工作簿的当前子表受保护的情况只能protectSheet一般在ClTb标在签入时发生
                If sheetIds = "*" OrElse PubFunc.ItemExists(CStr(i), sheetIds, ",") Then
                    If PubFunc.ItemExists(CStr(i), sheetIdsProtected, ",") Then
                        Return False
                    End If
                    isCurShSet = True
                    PubFunc.AppItemToList(CStr(i), sheetIdsProtected, ",", False)
                End If
            Else
                '当前工作簿受保护的情况只能protectSheet一般在ClTb标在签入时发生
                If sheetIds = "*" Then
                    ' Example: sheetIds "1,3" with sheet 3 active protects sheet 1 here and sheet
                    ' 3 after the loop.
                    For j = 1 To bk.Worksheets.Count
                        If j <> i Then
                            If protectSheet(j, pwd, SelLockedCell, setFormat, bk) Then bRtn = True
                        Else
                            isCurShSet = True
                        End If
                    Next
                Else
                    Dim shids() As String
                    '当前工作簿受保护的情况只能protectSheet一般在ClTb标在签入时发生
                    shids = Split(sheetIds, ",")
                    For j = 0 To UBound(shids)
                        If CInt(shids(j)) <> i Then
                            If protectSheet(CInt(shids(j)), pwd, SelLockedCell, setFormat, bk) Then bRtn = True
                        Else
                            isCurShSet = True
                        End If
                    Next
                End If

            End If
            If isCurShSet Then
                If protectSheet(i, pwd, SelLockedCell, setFormat, bk) Then bRtn = True
            End If
        Catch ex As Exception
            Call ShowError(ex, "ESClient10 AddIn")
        End Try
        Return bRtn
    End Function

    ''' <summary>
    ''' Returns False when the sheet is already protected or protection did not take effect.
    ''' </summary>
    Private Function protectSheet(sheetId As Integer, pwd As String, SelLockedCell As Boolean, setFormat As Boolean, bk As Microsoft.Office.Interop.Excel.Workbook) As Boolean
        Dim Sh As WPS.Worksheet = bk.Worksheets(sheetId)

        If Sh.ProtectContents Then Exit Function

        '设置权限
        If SelLockedCell Then
            Sh.EnableSelection = Microsoft.Office.Interop.Excel.XlEnableSelection.xlNoRestrictions
        Else
            Sh.EnableSelection = Microsoft.Office.Interop.Excel.XlEnableSelection.xlUnlockedCells
        End If

        '执行保护
        Dim bRtn As Boolean
        bRtn = True
        ' Arguments in order: password, drawing objects, contents, scenarios, UserInterfaceOnly
        ' True, the three formatting permissions from setFormat, then hyperlink insertion,
        ' sorting, filtering and pivot tables allowed.
        Sh.Protect(pwd, bRtn, True, True, True, setFormat, setFormat, setFormat, , , True, , , True, True, True)
        ' EnableOutlining is set after Protect; it applies to sheets protected with
        ' UserInterfaceOnly.
        Sh.EnableOutlining = True
        '保护是否成功
        If Sh.ProtectContents Then
            Return True
        End If

    End Function

    Private Function unProtectSheet(sheetId As Integer, pwd As String, bk As Microsoft.Office.Interop.Excel.Workbook) As Boolean
        Dim Sh As WPS.Worksheet = bk.Worksheets(sheetId)
        If Not Sh.ProtectContents Then Exit Function
        ' Unprotect can change the active sheet, so the previous index is saved and that sheet of
        ' the active workbook is reactivated.
        Dim si As Integer = CType(m_oXl.ActiveSheet, WPS.Worksheet).Index
        Sh.Unprotect(pwd)
        If si <> CType(m_oXl.ActiveSheet, WPS.Worksheet).Index Then
            CType(m_oXl.ActiveWorkbook.Worksheets(si), WPS.Worksheet).Activate()
        End If
        If Not Sh.ProtectContents Then Return True
    End Function

    ''' <summary>
    ''' 删除已添加的名称
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RemoveDtNames() Implements IOperator.RemoveDtNames
        ' Deletes each sheet-level name containing "!_ES"; names scoped to a sheet are reported as
        ' "Sheet!Name", so this matches names such as "_ESF<id>".
        Dim ns As WPS.Name
        Dim ws As WPS.Worksheet
        Dim nms As WPS.Names
        Dim i As Integer
        Dim sName As String

        For Each ws In m_oXl.ActiveWorkbook.Worksheets
            nms = ws.Names
            For Each ns In nms
                sName = ns.Name
                i = InStrRev(sName, "!_ES")
                If i > 0 Then
                    ns.Delete()
                End If
            Next
        Next ws
    End Sub

    Public Sub ResetReferenceStyle()
        If m_oXl.ReferenceStyle <> Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1 Then
            m_oXl.ReferenceStyle = Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1
        End If
    End Sub

    ''' <summary>
    ''' Data is XML whose root holds Font elements keyed by attribute i, the 1-based character
    ''' position in the cell text; each one is applied to that single character. Returns False when
    ''' there is no workbook, the index is out of range, the cell is empty or the XML has no root.
    ''' </summary>
    Public Function setFldFormat(shIdx As Integer, r As Integer, c As Integer, Data As String) As Boolean
        If m_oXl.ActiveWorkbook Is Nothing Then Exit Function

        If shIdx <= 0 OrElse shIdx > m_oXl.ActiveWorkbook.Sheets.Count Then Exit Function

        Dim sh As WPS.Worksheet = m_oXl.ActiveWorkbook.Sheets(shIdx)
        Dim r0 As WPS.Range

        r0 = sh.Cells(r, c)
        If r0 Is Nothing Then Exit Function

        ' Value2 is converted to a string, so a numeric cell is formatted through its text form.
        Dim str As String = r0.Cells(1, 1).Value2
        If str Is Nothing Then Exit Function

        Dim l As Integer = str.Length
        If l = 0 Then Exit Function

        Try
            ' With no resolver, external entities and DTDs named in Data are not fetched.
            m_oXml.XmlResolver = Nothing
            m_oXml.LoadXml(Data)
        Catch ex As Exception

        End Try

        Dim eRoot As System.Xml.XmlElement = m_oXml.DocumentElement
        If eRoot Is Nothing Then Exit Function

        Dim i As Integer, eFont As System.Xml.XmlElement

        For i = 1 To l
            ' Example: i=3 selects Font[@i='3'] and styles the third character.
            eFont = eRoot.SelectSingleNode("Font[@i='" & i & "']")
            If Not eFont Is Nothing Then
                With r0.Characters(i, 1).Font
                    .Name = eFont.GetAttribute("Name")
                    ' All seven attributes must be present with convertible values; GetAttribute
                    ' returns an empty string for a missing one, and a failed conversion
                    ' propagates out of the function.
                    .FontStyle = eFont.GetAttribute("FontStyle")
                    .Size = eFont.GetAttribute("Size")
                    .Strikethrough = CBool(eFont.GetAttribute("Strikethrough"))
                    .Superscript = CBool(eFont.GetAttribute("Superscript"))
                    .Subscript = CBool(eFont.GetAttribute("Subscript"))
                    .Color = eFont.GetAttribute("Color")
                End With
            End If
        Next
        Return True


    End Function

    ''' <summary>
    ''' Reads the field's bounds from the sheet-level name "_ESF" &amp; fldId. If the name is
    ''' missing and the style allows it, the passed-in r2 or c2 is extended instead and notFindFld
    ''' is set; Outline and Dtl styles return False.
    ''' </summary>
    Function setFldRCByXlsFile(shIdx As Integer, fldId As Integer, ByRef r1 As Integer, ByRef c1 As Integer, ByRef r2 As Integer, ByRef c2 As Integer, tabStyle As CESEnum_TabStyle, _
                                  Optional extRows As Boolean = True, Optional ByRef notFindFld As Boolean = False) As Boolean
        Dim nm As WPS.Name, sh As WPS.Worksheet, ro As WPS.Range,
            x As Long, y As Long, f As Boolean, rr As WPS.Range, va As Object

        Try
            sh = m_oXl.ActiveWorkbook.Sheets(shIdx)
            nm = sh.Names.Item("_ESF" & fldId)
            ro = nm.RefersToRange
            With ro
                r1 = .Row
                c1 = .Column
                r2 = .Row + .Rows.Count - 1
                c2 = .Column + .Columns.Count - 1
            End With

            ' The name resolved, so the ByRef bounds now describe its range.
            Return True         '定位信息正常
        Catch ex As Exception
            '定位名称已丢失
            If extRows Then
                Select Case tabStyle
                    Case CESEnum_TabStyle.ESES_Outline, CESEnum_TabStyle.ESES_Dtl
                        Return False
                    Case Else
                        '通过字段内容下移顺序查找
                        sh = m_oXl.ActiveWorkbook.Sheets(shIdx)
                        ' Grows the field while the next cell holds a value. Example, ByRow with
                        ' r1=r2=5 and c1=2: a value in B6 makes r2=6, then an empty B7 stops the
                        ' loop. Only column c1, or row r1 for ByCol, is tested.
                        Do
                            f = True '未找到内容
                            If tabStyle = CESEnum_TabStyle.ESES_ByRow Then
                                x = r2 + 1
                                y = c1
                            ElseIf tabStyle = CESEnum_TabStyle.ESES_ByCol Then
                                x = r1
                                y = c2 + 1
                            End If

                            rr = sh.Cells(x, y)

                            va = rr.Value2
                            ' A numeric zero counts as empty and ends the extension just as a
                            ' blank does.
                            If IsNumeric(va) Then
                                If va <> 0 Then
                                    f = False
                                End If
                            ElseIf CStr(va) <> "" Then
                                f = False
                            End If

                            If Not f Then
                                If tabStyle = CESEnum_TabStyle.ESES_ByRow Then
                                    r2 += 1
                                ElseIf tabStyle = CESEnum_TabStyle.ESES_ByCol Then
                                    c2 += 1
                                End If
                            Else
                                Exit Do
                            End If
                        Loop
                End Select
            End If

            ' Reached whenever the name lookup failed and style Outline or Dtl did not apply,
            ' including when extRows is False and the bounds are left as passed in.
            notFindFld = True

            Return True
        End Try
    End Function

End Class
