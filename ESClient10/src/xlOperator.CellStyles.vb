' Keeps a per-cell cache of input-prompt text and the font a cell had before the prompt was shown,
' and uses it to show or remove a gray italic prompt in Excel cells. Cache keys join workbook
' name, sheet index, row and column with hyphens. CacheStyleOfFillPromptCellOnFld must run for a
' cell before SetStyleOfFillPromptCell or the _All variants can affect it, because cells without a
' cache entry are skipped. The class also sets date or time number formats on General ranges,
' hides and locks cell contents, and copies stored alignment and font settings back onto link
' cells. In most places it writes an Excel property only when its current value differs.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Imports ESCommonDefination
Imports EsInterface
Imports ESCodeBlock

Imports EsXlUI
Imports ESFpLib
Imports ESFPCore
Imports EsFpUI

Partial Public Class xlOperator
    Inherits StandardOleMarshalObject
    Implements IOperator

#Region " 录入提示单元格相关 "
    '录入提示单元格样式的缓冲区，[key=fillPrompt->Value=CellStyle]，之前处理[key=MyCellStyleOfFillPromptCell]后，重复获取cell style造成效率降低


    ''' <summary>
    ''' 儿用录入提示单元格样式（初始化时调用）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearStyleOfFillPromptCache(ByVal name As String)
        ' Receives the split key; the split can have more than four parts when the workbook name
        ' itself contains hyphens.
        Dim aryCache As String() ' {name, sheetId, r, c}
        Dim lstKeysToDel As New List(Of String)

        For Each kv As KeyValuePair(Of String, Tuple(Of String, MyCellStyleOfFillPromptCell)) In m_oFillPromptStyleCache
            aryCache = kv.Key.Split("-")
            ' The last three parts of a key are numbers, so joining every part except those
            ' rebuilds the workbook name even with hyphens in it. For example,
            ' "Q1-Report.xlsx-2-5-3" splits into five parts, and the first two rejoin to
            ' "Q1-Report.xlsx".
            If String.Join("-", aryCache, 0, aryCache.Length - 3) = name Then
                lstKeysToDel.Add(kv.Key)
            End If
        Next

        ' Keys are collected first and removed in a second pass, so the cache is not changed while
        ' it is being enumerated.
        For Each key As String In lstKeysToDel
            m_oFillPromptStyleCache.Remove(key)
        Next
    End Sub

    ''' <summary>
    ''' Records the prompt text with the cell's current italic flag and font color, overwriting any
    ''' earlier entry for the same cell. The prompt-clearing paths restore this snapshot, so it has
    ''' to be taken while the cell still has its own font and not the gray prompt font.
    ''' </summary>
    Public Sub CacheStyleOfFillPromptCellOnFld(fillPrompt As String, sheetId As Integer, r As Integer, c As Integer) Implements IOperator.CacheStyleOfFillPromptCellOnFld
        ' sheetId is an index into the worksheets of whichever workbook is active at call time,
        ' and the key records that workbook's name.
        Dim wks As Microsoft.Office.Interop.Excel.Worksheet = DirectCast(m_oXl.ActiveWorkbook.Worksheets(sheetId), Microsoft.Office.Interop.Excel.Worksheet)
        Dim cell As Microsoft.Office.Interop.Excel.Range = DirectCast(wks.Cells(r, c), Microsoft.Office.Interop.Excel.Range)
        Dim style As New MyCellStyleOfFillPromptCell()
        GetStyleOfFillPromptCell(style, cell)

        ' Same key format used by every lookup in this class, for example "Book1.xlsx-1-4-2" for
        ' row 4, column 2 of the first sheet.
        Dim key As String = String.Concat(m_oXl.ActiveWorkbook.Name, "-", sheetId, "-", r, "-", c)
        If m_oFillPromptStyleCache.ContainsKey(key) Then
            m_oFillPromptStyleCache(key) = Tuple.Create(fillPrompt, style)
        Else
            m_oFillPromptStyleCache.Add(key, Tuple.Create(fillPrompt, style))
        End If
    End Sub

    ''' <summary>
    ''' Only the italic flag and the color are copied, so the prompt code never restores any other
    ''' font property.
    ''' </summary>
    Private Sub GetStyleOfFillPromptCell(ByRef cellStyleCache As MyCellStyleOfFillPromptCell, cell As Microsoft.Office.Interop.Excel.Range)
        Dim oFont As Microsoft.Office.Interop.Excel.Font = cell.Font
        cellStyleCache.bItalic = oFont.Italic
        cellStyleCache.iColor = oFont.Color
        oFont = Nothing
    End Sub

    ''' <summary>
    ''' Shows or removes the prompt in every cached cell of a rectangle on a sheet of the active
    ''' workbook; clearFillPrompt selects removal.
    ''' </summary>
    Public Sub SetStyleOfFillPromptCell(sheetId As Integer, r1 As Integer, c1 As Integer, Optional r2 As Integer = 0, Optional c2 As Integer = 0, Optional clearFillPrompt As Boolean = False) Implements IOperator.SetStyleOfFillPromptCell
        Dim bEnableEvent As Boolean = False, sbScreen As Boolean = False
        Try
            Dim cell As Microsoft.Office.Interop.Excel.Range, cellStyleCache As MyCellStyleOfFillPromptCell, oFont As Microsoft.Office.Interop.Excel.Font, fillPrompt As String
            Dim wks As Microsoft.Office.Interop.Excel.Worksheet
            Dim key As String, bookName As String
            Dim orgValue2 As Object 'object数据类型，防止数字250在有些地区被单元格识别为[250.00]
            ' Any exception from Excel ends the loop silently, and cells after the failing one
            ' keep their current state.
            Try
                ' A zero end row or column collapses the rectangle to the start cell, so sheet 1
                ' with r1=3 and c1=2 touches only B3.
                If r2 = 0 Then r2 = r1
                If c2 = 0 Then c2 = c1

                wks = DirectCast(m_oXl.ActiveWorkbook.Worksheets(sheetId), Microsoft.Office.Interop.Excel.Worksheet)
                bookName = m_oXl.ActiveWorkbook.Name
                ' Events and screen updates stay off for the whole rectangle, and the Finally
                ' block turns each back on only when the call here returned True.
                bEnableEvent = EnableEvent(False)
                sbScreen = screenRefresh(False)

                For r As Integer = r1 To r2
                    For c As Integer = c1 To c2

                        key = String.Concat(bookName, "-", sheetId, "-", r, "-", c)
                        ' Cells that were never cached are left untouched, whatever their content.
                        If Not m_oFillPromptStyleCache.ContainsKey(key) Then Continue For

                        cell = DirectCast(wks.Cells(r, c), Microsoft.Office.Interop.Excel.Range)
                        ' Formula cells keep both their value and their font. HasFormula is
                        ' checked for DBNull before it is used as a Boolean.
                        If Not IsDBNull(cell.HasFormula) AndAlso cell.HasFormula Then Continue For '有公式的单元格不操作

                        fillPrompt = m_oFillPromptStyleCache(key).Item1
                        cellStyleCache = m_oFillPromptStyleCache(key).Item2

                        oFont = cell.Font
                        ' Value2 is read once. Len of an empty or Nothing value gives 0, and that
                        ' counts as an empty cell below.
                        orgValue2 = cell.Value2
                        If clearFillPrompt Then    '清除录入提示
                            ' Only text that still equals the prompt is erased, so user input
                            ' stays, but the cached font is restored in either case.
                            If Len(orgValue2) > 0 AndAlso orgValue2.ToString.Equals(fillPrompt) Then
                                cell.Value2 = ""
                            End If
                            With oFont
                                ' Each font property is compared before it is written, so a cell
                                ' that already matches gets no extra write.
                                If Not .Italic.Equals(cellStyleCache.bItalic) Then
                                    .Italic = cellStyleCache.bItalic
                                End If
                                If Not .Color.Equals(cellStyleCache.iColor) Then
                                    .Color = cellStyleCache.iColor
                                End If
                            End With
                        Else
                            '有值不处理
                            If Len(orgValue2) > 0 AndAlso Not orgValue2.ToString.Equals(fillPrompt) Then '录入提示字符未改动（即录入字符未到达单元格），不处理
                                ' The value differs from the prompt, so it is real input, and the
                                ' cell gets its cached font back.
                                With oFont
                                    If Not .Italic.Equals(cellStyleCache.bItalic) Then
                                        .Italic = cellStyleCache.bItalic
                                    End If
                                    If Not .Color.Equals(cellStyleCache.iColor) Then
                                        .Color = cellStyleCache.iColor
                                    End If
                                End With
                            Else    '无录入提示字符（无值），显示录入提示信息
                                ' An empty cell receives the prompt text, and a cell already
                                ' showing the prompt keeps it. Both end up italic and gray.
                                If Len(orgValue2) = 0 Then cell.Value2 = fillPrompt
                                With oFont
                                    If Not .Italic.Equals(True) Then
                                        .Italic = True
                                    End If
                                    ' Font.Color is read back as a Double, so the OLE value of
                                    ' Gray is converted with CDbl for the comparison and the
                                    ' equality can hold.
                                    If Not .Color.Equals(CDbl(System.Drawing.ColorTranslator.ToOle(Color.Gray))) Then
                                        .Color = System.Drawing.ColorTranslator.ToOle(Color.Gray)
                                    End If
                                End With
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try
        Finally
            ' Runs even when the inner Catch has swallowed an error, so the application is not
            ' left with events or screen updating off.
            If bEnableEvent Then EnableEvent(True)
            If sbScreen Then screenRefresh(True)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the prompt from every cached cell of the active workbook and restores each cell's
    ''' cached font, one cell per SetStyleOfFillPromptCell call. Entries for other workbooks stay as
    ''' they are.
    ''' </summary>
    Public Sub ClearStyleOfFillPromptCell_All() Implements IOperator.ClearStyleOfFillPromptCell_All
        Dim bEnableEvent As Boolean = False, sbScreen As Boolean = False
        Try
            ' An empty cache returns before events or screen updating are touched.
            If m_oFillPromptStyleCache.Count = 0 Then Return

            bEnableEvent = EnableEvent(False)
            sbScreen = Me.screenRefresh(False)

            Dim aryInfo As String(), workbookName As String = m_oXl.ActiveWorkbook.Name
            For Each fillPromptCache As KeyValuePair(Of String, Tuple(Of String, MyCellStyleOfFillPromptCell)) In m_oFillPromptStyleCache
                aryInfo = fillPromptCache.Key.Split("-")
                If String.Join("-", aryInfo, 0, aryInfo.Length - 3) <> workbookName Then Continue For '只处理当前Excel文件
                ' Sheet, row and column come from the last three key parts. The end row and column
                ' are left at zero, so each call handles exactly one cell.
                SetStyleOfFillPromptCell(CInt(aryInfo(aryInfo.Length - 3)), CInt(aryInfo(aryInfo.Length - 2)), CInt(aryInfo(aryInfo.Length - 1)), clearFillPrompt:=True)
            Next
        Catch ex As Exception
        Finally
            If bEnableEvent Then EnableEvent(True)
            If sbScreen Then screenRefresh(True)
        End Try
    End Sub

    ''' <summary>
    ''' Counterpart that shows prompts. It walks the same entries without clearFillPrompt, so empty
    ''' cells get the gray italic prompt and edited cells get their cached font.
    ''' </summary>
    Public Sub SetStyleOfFillPromptCell_All() Implements IOperator.SetStyleOfFillPromptCell_All
        Dim bEnableEvent As Boolean = False, sbScreen As Boolean = False
        Try
            If m_oFillPromptStyleCache.Count = 0 Then Return

            bEnableEvent = EnableEvent(False)
            sbScreen = Me.screenRefresh(False)

            Dim aryInfo As String(), workbookName As String = m_oXl.ActiveWorkbook.Name
            For Each fillPromptCache As KeyValuePair(Of String, Tuple(Of String, MyCellStyleOfFillPromptCell)) In m_oFillPromptStyleCache
                aryInfo = fillPromptCache.Key.Split("-")
                If String.Join("-", aryInfo, 0, aryInfo.Length - 3) <> workbookName Then Continue For '只处理当前Excel文件
                SetStyleOfFillPromptCell(CInt(aryInfo(aryInfo.Length - 3)), CInt(aryInfo(aryInfo.Length - 2)), CInt(aryInfo(aryInfo.Length - 1)))
            Next
        Catch ex As Exception
        Finally
            If bEnableEvent Then EnableEvent(True)
            If sbScreen Then screenRefresh(True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the prompt cached for the active cell, using the same key format. It returns "" when
    ''' the cell has no entry or when reading the active workbook or cell throws.
    ''' </summary>
    Public Function ActiveCellFillPrompt() As String
        Try
            Dim workbookName As String = m_oXl.ActiveWorkbook.Name
            ' ActiveSheet is late-bound under Option Strict Off, and its Index is the same sheet
            ' index used when caching.
            Dim sheetId As Integer = m_oXl.ActiveWorkbook.ActiveSheet.Index
            Dim r As Integer = m_oXl.ActiveCell.Row, c As Integer = m_oXl.ActiveCell.Column

            Dim fillPrompt As String = ""
            Dim key As String = String.Concat(workbookName, "-", sheetId, "-", r, "-", c)
            If m_oFillPromptStyleCache.ContainsKey(key) Then
                fillPrompt = m_oFillPromptStyleCache(key).Item1
            End If

            Return fillPrompt
        Catch ex As Exception
        End Try
        Return ""
    End Function
#End Region

    ''' <summary>
    ''' Gives a rectangle a date or time number format, but only when its current format is General.
    ''' </summary>
    Public Sub SetRngFormat(ByVal sheetID As Integer, ByVal r1 As Integer, ByVal r2 As Integer, ByVal c1 As Integer, ByVal c2 As Integer, ByVal TimeFmt As CESEnum_TimeFmt) Implements IOperator.SetRngFormat
        Dim wks As Microsoft.Office.Interop.Excel.Worksheet = DirectCast(m_oXl.ActiveWorkbook.Worksheets(sheetID), Microsoft.Office.Interop.Excel.Worksheet)
        Dim rng As Microsoft.Office.Interop.Excel.Range = wks.Range(wks.Cells(r1, c1), wks.Cells(r2, c2))

        ' A range whose cells have different formats returns DBNull here and is left unchanged.
        If IsDBNull(rng.NumberFormat) Then Exit Sub
        ' The English and Chinese names of General are checked without regard to case. The test is
        ' a substring search in that combined text, not an exact match.
        If Not UCase("General,G/通用格式").Contains(UCase(rng.NumberFormat)) Then Exit Sub

        Dim sFmt As String = ""
        Select Case TimeFmt
            ' Both date-only variants get the same full month/day/year format.
            Case CESEnum_TimeFmt.yyyyMMdd, CESEnum_TimeFmt.MMdd
                sFmt = "m/d/yyyy"
            Case CESEnum_TimeFmt.HHmmss
                sFmt = "h:mm:ss"
            Case CESEnum_TimeFmt.yyyyMMddHHmm
                sFmt = "m/d/yyyy h:mm"
            ' A value not listed above throws, and the message carries its numeric value.
            Case Else : Throw New Exception("unKnown timeFormat" & CInt(TimeFmt).ToString)
        End Select
        ' The property is set through reflection with culture 1033 (en-US), so the US-style codes
        ' such as "m/d/yyyy" are passed under that culture.
        GetType(Microsoft.Office.Interop.Excel.Range).InvokeMember("NumberFormat", Reflection.BindingFlags.SetProperty Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance, Nothing, rng, New Object() {sFmt}, System.Globalization.CultureInfo.GetCultureInfo(1033))
    End Sub

    ''' <summary>
    ''' Hides cell contents with the ";;;" number format and FormulaHidden, and locks the cells
    ''' unless ignoreLock is set. Sheets that are not plainly visible are skipped.
    ''' </summary>
    Public Sub SetRngHidden(ByVal sheetID As Integer, ByVal r1 As Integer, ByVal r2 As Integer, ByVal c1 As Integer, ByVal c2 As Integer, ByVal isSingleCell As Boolean, Optional ByVal ignoreLock As Boolean = False) Implements IOperator.SetRngHidden
        Dim wks As Microsoft.Office.Interop.Excel.Worksheet = TryCast(m_oXl.ActiveWorkbook.Worksheets(sheetID), Microsoft.Office.Interop.Excel.Worksheet)
        '隐藏状态的工作表不处理
        If wks.Visible <> Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible Then Exit Sub

        Dim rng As Microsoft.Office.Interop.Excel.Range = wks.Range(wks.Cells(r1, c1), wks.Cells(r2, c2))
        ' From here on, work runs under Try/Finally, so events and the earlier sheet or selection
        ' are restored even if formatting fails.
        Dim bEnableEvent As Boolean = EnableEvent(False)
        ' Zero means no sheet was switched, because worksheet indexes start at 1.
        Dim curWorksheetId As Integer = 0
        Dim selectAddress As String = ""
        Try
        ' A multi-cell range is selected first, which needs its sheet to be active. The earlier
        ' sheet index, or the earlier selection on the same sheet, is saved so it can be restored.
        If Not isSingleCell Then
            '选中单元格
            If sheetID <> TryCast(m_oXl.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet).Index Then
                curWorksheetId = TryCast(m_oXl.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet).Index
                wks.Activate()
            Else
                If TypeOf m_oXl.Selection Is Microsoft.Office.Interop.Excel.Range Then
                    selectAddress = TryCast(m_oXl.Selection, Microsoft.Office.Interop.Excel.Range).Address()
                End If
            End If
            rng.Select()
        Else
            ' A single cell inside a merge is widened to the merge area of its top-left cell, so
            ' C5 inside merged C5:E6 becomes C5:E6.
            If Not IsDBNull(rng.MergeCells) AndAlso rng.MergeCells AndAlso rng.Address <> TryCast(rng.Cells(1, 1), Microsoft.Office.Interop.Excel.Range).MergeArea.Address() Then
                rng = TryCast(rng.Cells(1, 1), Microsoft.Office.Interop.Excel.Range).MergeArea
            End If
        End If

        ' Merged ranges are set through each cell's merge area, so every merge the range touches
        ' is formatted as a whole.
        If Not IsDBNull(rng.MergeCells) AndAlso rng.MergeCells Then
            For Each eachCell As Microsoft.Office.Interop.Excel.Range In rng.Cells
                With eachCell.MergeArea
                    If Not ignoreLock Then .Locked = True
                    .NumberFormatLocal = ";;;"
                    .FormulaHidden = True
                End With
            Next
        Else
            If Not ignoreLock Then rng.Locked = True

            '单元格格式设置为“;;;”，隐藏单元格数值，不改动字体格式
            rng.NumberFormatLocal = ";;;"
            rng.FormulaHidden = True
        End If
        Finally
        ' After a sheet switch, only the earlier sheet is reactivated. Otherwise the saved
        ' selection on the current sheet is selected again.
        If curWorksheetId <> 0 Then
            TryCast(m_oXl.ActiveWorkbook.Worksheets(curWorksheetId), Microsoft.Office.Interop.Excel.Worksheet).Activate()
        ElseIf selectAddress.Length > 0 Then
            TryCast(m_oXl.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet).Range(selectAddress).Select()
        End If
        If bEnableEvent Then EnableEvent(True)
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the sheet and rectangle in the active workbook and hands them to LockRng with the
    ''' locked flag, the single-cell flag and the prompt-style type, whose default is Hidden.
    ''' </summary>
    Public Sub SetRngLocked(ByVal sheetID As Integer, ByVal r1 As Integer, ByVal r2 As Integer, ByVal c1 As Integer, ByVal c2 As Integer, ByVal locked As Boolean, Optional ByVal isSingleCell As Boolean = False, Optional ByVal setPromptStyleType As CESEnum_SetPromptStyleType = CESEnum_SetPromptStyleType.Hidden) Implements IOperator.SetRngLocked
        Dim wks As Microsoft.Office.Interop.Excel.Worksheet = DirectCast(m_oXl.ActiveWorkbook.Worksheets(sheetID), Microsoft.Office.Interop.Excel.Worksheet)
        Dim rng As Microsoft.Office.Interop.Excel.Range = wks.Range(wks.Cells(r1, c1), wks.Cells(r2, c2))
        LockRng(rng, isSingleCell, locked, setPromptStyleType)
    End Sub

    ''' <summary>
    ''' Writes stored alignment and font settings back onto one cell. Each property is read from the
    ''' cell and written only when it differs from the stored value.
    ''' </summary>
    Private Sub SetStyleOfLinkCell(ByRef cellStyleCache As MyCellStyleOfLinkCell, cell As Microsoft.Office.Interop.Excel.Range)
        Dim oRange As Microsoft.Office.Interop.Excel.Range = cell
        With oRange
            If Not .HorizontalAlignment.Equals(cellStyleCache.iHorizontal) Then
                .HorizontalAlignment = cellStyleCache.iHorizontal
            End If
            If Not .VerticalAlignment.Equals(cellStyleCache.iVertical) Then
                .VerticalAlignment = cellStyleCache.iVertical
            End If
            If Not .WrapText.Equals(cellStyleCache.bWrapText) Then
                .WrapText = cellStyleCache.bWrapText
            End If
            If Not .Orientation.Equals(cellStyleCache.iOrientation) Then
                .Orientation = cellStyleCache.iOrientation
            End If
            If Not .AddIndent.Equals(cellStyleCache.bAddIndent) Then
                .AddIndent = cellStyleCache.bAddIndent
            End If
            If Not .IndentLevel.Equals(cellStyleCache.iIndentLevel) Then
                .IndentLevel = cellStyleCache.iIndentLevel
            End If
            If Not .ShrinkToFit.Equals(cellStyleCache.bShrinkToFit) Then
                .ShrinkToFit = cellStyleCache.bShrinkToFit
            End If
            Dim iReadingOrder As Integer = .ReadingOrder
            If Not iReadingOrder.Equals(cellStyleCache.iReadingOrder) Then
                .ReadingOrder = cellStyleCache.iReadingOrder
            End If
        End With
        oRange = Nothing

        ' The font is handled after the alignment block, through the cell's own Font object.
        Dim oFont As Microsoft.Office.Interop.Excel.Font = cell.Font

        With oFont
            If Not .Name.Equals(cellStyleCache.sFontName) Then
                .Name = cellStyleCache.sFontName
            End If
            If Not .FontStyle.Equals(cellStyleCache.sFontStyle) Then
                .FontStyle = cellStyleCache.sFontStyle
            End If
            If Not .Size.Equals(cellStyleCache.iSize) Then
                .Size = cellStyleCache.iSize
            End If
            If Not .Strikethrough.Equals(cellStyleCache.bStrikethrough) Then
                .Strikethrough = cellStyleCache.bStrikethrough
            End If
            If Not .Superscript.Equals(cellStyleCache.bSuperscript) Then
                .Superscript = cellStyleCache.bSuperscript
            End If
            If Not .Subscript.Equals(cellStyleCache.bSubscript) Then
                .Subscript = cellStyleCache.bSubscript
            End If
        End With
        oFont = Nothing
    End Sub

    ''' <summary>
    ''' Range version of the same restore. Values are read from the top-left cell only and written
    ''' to the whole range, so when that cell already matches a property, the other cells keep
    ''' whatever they had for it.
    ''' </summary>
    Private Sub SetRngStyleOfLinkCell(ByRef cellStyleCache As MyCellStyleOfLinkCell, rng As Microsoft.Office.Interop.Excel.Range)
        ' Any Excel error ends the restore silently, and later properties keep their current
        ' values.
        Try
            Dim oCell As Microsoft.Office.Interop.Excel.Range = rng.Cells(1, 1), oFont As Microsoft.Office.Interop.Excel.Font
            With rng
                If Not oCell.HorizontalAlignment.Equals(cellStyleCache.iHorizontal) Then
                    .HorizontalAlignment = cellStyleCache.iHorizontal
                End If
                If Not oCell.VerticalAlignment.Equals(cellStyleCache.iVertical) Then
                    .VerticalAlignment = cellStyleCache.iVertical
                End If
                If Not oCell.WrapText.Equals(cellStyleCache.bWrapText) Then
                    .WrapText = cellStyleCache.bWrapText
                End If
                If Not oCell.Orientation.Equals(cellStyleCache.iOrientation) Then
                    .Orientation = cellStyleCache.iOrientation
                End If
                If Not oCell.AddIndent.Equals(cellStyleCache.bAddIndent) Then
                    .AddIndent = cellStyleCache.bAddIndent
                End If
                If Not oCell.IndentLevel.Equals(cellStyleCache.iIndentLevel) Then
                    .IndentLevel = cellStyleCache.iIndentLevel
                End If
                If Not oCell.ShrinkToFit.Equals(cellStyleCache.bShrinkToFit) Then
                    .ShrinkToFit = cellStyleCache.bShrinkToFit
                End If
                Dim iReadingOrder As Integer = oCell.ReadingOrder
                If Not iReadingOrder.Equals(cellStyleCache.iReadingOrder) Then
                    .ReadingOrder = cellStyleCache.iReadingOrder
                End If
            End With

            oFont = oCell.Font
            With rng.Font
                If Not oFont.Name.Equals(cellStyleCache.sFontName) Then
                    .Name = cellStyleCache.sFontName
                End If
                If Not oFont.FontStyle.Equals(cellStyleCache.sFontStyle) Then
                    .FontStyle = cellStyleCache.sFontStyle
                End If
                If Not oFont.Size.Equals(cellStyleCache.iSize) Then
                    .Size = cellStyleCache.iSize
                End If
                If Not oFont.Strikethrough.Equals(cellStyleCache.bStrikethrough) Then
                    .Strikethrough = cellStyleCache.bStrikethrough
                End If
                If Not oFont.Superscript.Equals(cellStyleCache.bSuperscript) Then
                    .Superscript = cellStyleCache.bSuperscript
                End If
                If Not oFont.Subscript.Equals(cellStyleCache.bSubscript) Then
                    .Subscript = cellStyleCache.bSubscript
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

End Class
