' Applies worksheet-level edits for the add-in's Excel operator: it unmerges merged blocks into
' per-row or per-column merges, locks ranges, names ranges and removes workbook and sheet
' protection. UnMerge finds the merged areas to split. For each area it calls UnMerge_procBorder
' to rebuild the borders and MergeCellByRow to re-merge each row or column, then writes the
' original value back. LockRng sets the Locked property and may then call
' SetWorkSectionPromptStyle, which draws borders, fill and font from one of two XML strings held
' in m_oWorkSectionPromptStyle. Every method works through the shared Excel application in m_oXl.
Imports ADODB
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop


Imports ESCore3.Validation
Imports ESCore3
Imports ESLanguage
Imports ESCore3.ESContext
Imports ESCore3.engines
Imports ESCore3.Constants
Imports ESCore3.LogOperator
Imports ESCore3.Utils
Imports EsXlUI

Partial Public Class xlOperator
    Inherits StandardOleMarshalObject
    Implements IOperator

    ''' <summary>
    ''' Applies the enabled or disabled prompt style to rng, taken from an XML string. Any parse or
    ''' Excel error is caught and reported through ShowError, so a bad attribute stops the remaining
    ''' styling without throwing to the caller.
    ''' </summary>
    Private Sub SetWorkSectionPromptStyle(ByVal rng As Excel.Range, ByVal isEnable As Boolean) Implements IOperator.SetWorkSectionPromptStyle

        Try
            Dim xml As String
            If isEnable Then
                xml = m_oWorkSectionPromptStyle.Enabledit
            Else
                xml = m_oWorkSectionPromptStyle.Unabledit
            End If

            ' An empty style string for the chosen state means the range is left untouched.
            If String.IsNullOrEmpty(xml) Then
                Exit Sub
            End If

            Err.Clear()

            Dim xmlDoc As Xml.XmlDocument = New Xml.XmlDocument()
            xmlDoc.LoadXml(xml)

            '设置边框
            Dim oBordersNode As Xml.XmlElement = xmlDoc.DocumentElement.SelectSingleNode("borders")

            If oBordersNode IsNot Nothing Then
                ' Each child of the borders element names one edge. Left, Right, Top and Bottom
                ' map to Borders indexes 1 to 4, and any other position is skipped, so its
                ' linestyle, color and weight are ignored.
                For i As Integer = 0 To oBordersNode.ChildNodes.Count - 1
                    Dim oEleNode As Xml.XmlElement = oBordersNode.ChildNodes.Item(i)

                    Dim position As Integer
                    If oEleNode.GetAttribute("position") = "Left" Then
                        position = 1
                    ElseIf oEleNode.GetAttribute("position") = "Right" Then
                        position = 2
                    ElseIf oEleNode.GetAttribute("position") = "Top" Then
                        position = 3
                    ElseIf oEleNode.GetAttribute("position") = "Bottom" Then
                        position = 4
                    Else
                        Continue For
                    End If

                    If Not String.IsNullOrEmpty(oEleNode.GetAttribute("linestyle")) Then
                        rng.Borders(position).LineStyle = Integer.Parse(oEleNode.GetAttribute("linestyle"))
                    End If

                    If Not String.IsNullOrEmpty(oEleNode.GetAttribute("color")) Then
                        ' The attribute is a packed ARGB integer, and only R, G and B are kept and
                        ' repacked with RGB. For example, 16711680 (0x00FF0000) gives R=255, G=0,
                        ' B=0, and RGB(255,0,0) = 255 is red in Excel's colour order.
                        Dim pencolor As System.Drawing.Color = System.Drawing.Color.FromArgb(Integer.Parse(oEleNode.GetAttribute("color")))
                        rng.Borders(position).Color = RGB(pencolor.R, pencolor.G, pencolor.B)
                    End If

                    If Not String.IsNullOrEmpty(oEleNode.GetAttribute("weight")) Then
                        rng.Borders(position).Weight = Integer.Parse(oEleNode.GetAttribute("weight"))
                    End If
                Next i

            End If

            '设置单元格填充色
            Dim oFillNode As Xml.XmlElement = xmlDoc.DocumentElement.SelectSingleNode("fill")

            If oFillNode IsNot Nothing Then

                If Not String.IsNullOrEmpty(oFillNode.GetAttribute("color")) Then
                    Dim fillColor As System.Drawing.Color = System.Drawing.Color.FromArgb(CInt(oFillNode.GetAttribute("color")))
                    rng.Interior.Color = RGB(fillColor.R, fillColor.G, fillColor.B)
                End If

            End If

            '设置字体
            Dim oFontNode As Xml.XmlElement = xmlDoc.DocumentElement.SelectSingleNode("font")

            If oFontNode IsNot Nothing Then

                If oFontNode.HasAttribute("font") Then
                    Dim iFont As Integer = CInt(oFontNode.GetAttribute("font"))

                    ' Bold and italic are both cleared first, so the code alone sets the final
                    ' style. A value outside 0 to 3 leaves the text plain.
                    rng.Font.Bold = False
                    rng.Font.Italic = False

                    Select Case iFont

                        Case 0
                            '正常

                        Case 1
                            rng.Font.Italic = True
                        Case 2
                            rng.Font.Bold = True
                        Case 3
                            rng.Font.Italic = True
                            rng.Font.Bold = True

                    End Select

                End If

                If oFontNode.HasAttribute("color") Then
                    Dim fontColor As System.Drawing.Color = System.Drawing.Color.FromArgb(CInt(oFontNode.GetAttribute("color")))
                    rng.Font.Color = RGB(fontColor.R, fontColor.G, fontColor.B)
                End If

            End If

        Catch ex As Exception
            ShowError(ex, "ESClient10 AddIn")
        End Try

    End Sub

    ''' <summary>
    ''' Defines a sheet-scoped name over the rectangle (r1,c1)-(r2,c2) of the sheet at index sheetId
    ''' in the active workbook. For example, on sheet "Data" with rows 2 to 3, columns 1 to 2 and
    ''' Name "X", this adds "'Data'!X" referring to "='Data'!$A$2:$B$3", because Address returns an
    ''' absolute reference.
    ''' </summary>
    Public Sub setRngName(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, ByVal Name As String, Optional ByVal chgUsedRange As Boolean = False) Implements IOperator.setRngName
        Dim rng As Excel.Range
        Dim sh As Excel.Worksheet = m_oXl.ActiveWorkbook.Worksheets(sheetId)
        rng = sh.Range(sh.Cells(r1, c1), sh.Cells(r2, c2))
        Dim cName As String = "'" & sh.Name & "'!" & Name
        m_oXl.ActiveWorkbook.Names.Add(cName, "='" & sh.Name & "'!" & rng.Address)
        ' When requested, the bottom-right cell's font name is written back unchanged. This
        ' touches the cell's formatting without altering how it looks. The step is skipped on
        ' sheets with protected contents.
        If chgUsedRange Then
            If sh.ProtectContents Then
            Else

                Dim c = DirectCast(sh.Cells(r2, c2), Excel.Range)
                Dim p_value = c.Font.Name
                c.Font.Name = p_value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the Locked state of rng and returns True only when a Locked assignment succeeded. If
    ''' the range already has the requested state, no write happens and the result is False.
    ''' </summary>
    Friend Function LockRng(ByVal rng As Excel.Range, Optional ByVal isSingleCell As Boolean = False, Optional ByVal locked As Boolean = False, Optional ByVal setPromptStyleType As CESEnum_SetPromptStyleType = CESEnum_SetPromptStyleType.OnlyCommit) As Boolean

        Try

            ' For a single logical cell inside a merge, the whole merge area of its top-left cell
            ' is used instead, so the lock covers the merged block.
            If isSingleCell Then
                If Not IsDBNull(rng.MergeCells) Then
                    If CBool(rng.MergeCells) Then
                        If rng.Address <> DirectCast(rng.Cells(1, 1), Excel.Range).MergeArea.Address Then
                            rng = DirectCast(rng.Cells(1, 1), Excel.Range).MergeArea
                        End If
                    End If
                End If
            End If

            Dim success As Boolean = False
            ' Locked is DBNull when the cells are mixed, and a mixed range is always written.
            If IsDBNull(rng.Locked) OrElse CBool(rng.Locked) <> locked Then
                Err.Clear()
                Try
                    rng.Locked = locked
                    success = True
                Catch ex As Exception

                End Try

                ' A failed write on a multi-cell range is retried on a widened rectangle: the
                ' range's own bounds joined with the merge area of its top-left cell. For example,
                ' B3:D3 whose B3 belongs to merge B2:B4 becomes B2:D4. Only the top-left cell's
                ' merge area is taken into account.
                If Not success AndAlso Not isSingleCell Then
                    Dim sh As Excel.Worksheet = rng.Parent

                    Dim r1, r2, c1, c2 As Integer

                    r1 = rng.Row
                    r2 = rng.Row + rng.Rows.Count - 1
                    c1 = rng.Column
                    c2 = rng.Column + rng.Columns.Count - 1

                    rng = DirectCast(rng.Cells(1, 1), Excel.Range).MergeArea

                    Dim tr1, tr2, tc1, tc2 As Integer

                    tr1 = rng.Row
                    tr2 = rng.Row + rng.Rows.Count - 1
                    tc1 = rng.Column
                    tc2 = rng.Column + rng.Columns.Count - 1

                    r1 = Math.Min(r1, tr1)
                    r2 = Math.Max(r2, tr2)
                    c1 = Math.Min(c1, tc1)
                    c2 = Math.Max(c2, tc2)

                    rng = sh.Range(sh.Cells(r1, c1), sh.Cells(r2, c2))

                    Try
                        rng.Locked = locked
                        success = True
                    Catch ex As Exception

                    End Try

                End If
            End If
            ' EnterNew always applies the style. OnlyCommit applies it only after a successful
            ' write. Any other setting applies none. The style passed is "enabled" when the range
            ' ends up unlocked.
            If setPromptStyleType = CESEnum_SetPromptStyleType.EnterNew OrElse (success AndAlso setPromptStyleType = CESEnum_SetPromptStyleType.OnlyCommit) Then
                SetWorkSectionPromptStyle(rng, Not locked)
            End If

            Return success

        Catch ex As Exception
            ShowError(ex, "ESClient10 AddIn")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Splits merged cells in a rectangle. With flag 2, each merged block becomes one merged strip
    ''' per row. With flag 3, it becomes one strip per column. Each new strip receives the block's
    ''' original value. A sheetId of 0 means the active sheet's current selection.
    ''' </summary>
    Public Sub UnMerge(ByVal flag As Integer, ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, Optional ByVal isPicFld As Boolean = False) Implements IOperator.UnMerge
        Dim sh As Excel.Worksheet = Nothing
        Dim rng As Excel.Range = Nothing
        If sheetId <> 0 Then
            sh = m_oXl.ActiveWorkbook.Worksheets(sheetId)
            rng = sh.Range(sh.Cells(r1, c1), sh.Cells(r2, c2))
        Else
            ' The bounds come from the selection. For example, B2:D5 gives r1=2, c1=2, r2=5 and
            ' c2=4.
            sh = m_oXl.ActiveSheet
            rng = m_oXl.Selection
            sheetId = sh.Index
            r1 = rng.Row
            c1 = rng.Column
            r2 = r1 + rng.Rows.Count - 1
            c2 = c1 + rng.Columns.Count - 1
        End If

        ' All rows of a filtered sheet are shown before any cells are changed.
        If sh.FilterMode Then
            sh.ShowAllData()
        End If

        '仅有一个单元格
        If r1 = r2 AndAlso c1 = c2 Then
            Exit Sub
        End If

        Dim rng0 As Excel.Range = rng
        If isPicFld Then
            BeforeUnMergePics(sh, rng0)
        End If


        Dim v As Object(,) = rng.Value2
        ' The direct path is taken when the whole range is one merge, or when it is a single row
        ' with flag 2 or a single column with flag 3. MergeCells returns DBNull for a partly
        ' merged range, which falls through to the scan.
        If Not IsDBNull(rng.MergeCells) AndAlso CBool(rng.MergeCells) Then
        ElseIf rng.Rows.Count = 1 AndAlso flag = 2 Then
        ElseIf rng.Columns.Count = 1 AndAlso flag = 3 Then
        Else
            GoTo nextLabel
        End If

        Dim rng1 = DirectCast(rng.Cells(1, 1), Excel.Range)
        ' The top-left cell's merge area must also span more than one line in the chosen direction
        ' and cover at least as many lines as requested. Otherwise the scan below handles it.
        If flag = 2 AndAlso rng1.MergeArea.Rows.Count >= r2 - r1 + 1 AndAlso rng1.MergeArea.Rows.Count > 1 Then
        ElseIf flag = 3 AndAlso rng1.MergeArea.Columns.Count >= c2 - c1 + 1 AndAlso rng1.MergeArea.Columns.Count > 1 Then
        Else
            GoTo nextLabel
        End If

        ' The value and the leading apostrophe live in the merge's top-left cell, so both are
        ' saved before unmerging.
        Dim tmpValue = rng1.Value2
        Dim preChr = CStr(rng1.PrefixCharacter)
        ' From here on, the whole merge area is processed, even if it extends beyond the requested
        ' rectangle.
        rng = rng1.MergeArea
        Dim bWrap = CBool(rng.WrapText)
        ' Wrapping is switched off during the split and re-merge. It is then set back on the whole
        ' area, so every new strip wraps too.
        If bWrap Then
            rng.WrapText = False
        End If

        rng.MergeCells = False

        ' Borders are rebuilt while the area is unmerged, before each row or column is merged
        ' again.
        UnMerge_procBorder(rng, flag)
        MergeCellByRow(rng, flag, sh)

        If bWrap Then
            rng.WrapText = True
        End If

        ' Writing a single value to the whole area puts it into every new strip. The apostrophe is
        ' put back so that text which looks numeric stays text.
        If preChr = "'" Then
            rng.Value2 = "'" & CStr(tmpValue)
        Else
            rng.Value2 = tmpValue
        End If

        If isPicFld Then
            AfterUnMergePics(sh, rng0)
        End If

        Exit Sub


nextLabel:
        Dim oldFind As Object


        Dim i, r As Integer

        ' The existing MergeCells find criterion is saved. Find is then limited to merged cells,
        ' so that Find with SearchFormat set tests whether the range holds any merged cell at all.
        oldFind = m_oXl.Application.FindFormat.MergeCells
        m_oXl.Application.FindFormat.Clear()
        m_oXl.Application.FindFormat.MergeCells = True

        rng1 = rng.Find("", , , , , Excel.XlSearchDirection.xlNext, , , True)
        If rng1 IsNot Nothing Then

            ' The rows of column c1 are walked. Each cell is resolved to its merge area's top-left
            ' cell. A merge taller than one row is split, and the walk jumps to the row after its
            ' bottom, so each merge is handled once. Merges that touch only other columns are not
            ' visited.
            If flag = 2 Then
                i = r1
                r = r1
                Do While i <= r2
                    rng1 = DirectCast(DirectCast(sh.Cells(i, c1), Excel.Range).MergeArea.Cells(1, 1), Excel.Range)

                    If rng1.MergeArea.Rows.Count > 1 Then
                        tmpValue = rng1.Value2
                        r = rng1.Row + rng1.MergeArea.Rows.Count - 1
                        rng = rng1.MergeArea
                        bWrap = CBool(rng.WrapText)

                        If bWrap Then
                            rng.WrapText = False
                        End If

                        rng.MergeCells = False

                        UnMerge_procBorder(rng, flag)

                        MergeCellByRow(rng, flag, sh)

                        If bWrap Then
                            rng.WrapText = True
                        End If

                        If CStr(rng1.PrefixCharacter) = "'" Then
                            rng.Value2 = "'" & CStr(tmpValue)
                        Else
                            rng.Value2 = tmpValue
                        End If

                        i = r + 1
                    Else
                        i = i + 1
                    End If

                Loop

                If r > r2 Then
                    r2 = r
                End If
            ElseIf flag = 3 Then
                ' The column walk mirrors the row walk, but runs along row r1 and jumps past the
                ' right edge of each merge wider than one column.
                i = c1
                r = c1
                Do While i <= c2
                    rng1 = DirectCast(DirectCast(sh.Cells(r1, i), Excel.Range).MergeArea.Cells(1, 1), Excel.Range)
                    If rng1.MergeArea.Columns.Count > 1 Then
                        tmpValue = rng1.Value2
                        r = rng1.Column + rng1.MergeArea.Columns.Count - 1
                        rng = rng1.MergeArea
                        bWrap = CBool(rng.WrapText)

                        If bWrap Then
                            rng.WrapText = False
                        End If
                        rng.MergeCells = False

                        UnMerge_procBorder(rng, flag)

                        MergeCellByRow(rng, flag, sh)


                        If bWrap Then
                            rng.WrapText = True
                        End If

                        If CStr(rng1.PrefixCharacter) = "'" Then
                            rng.Value2 = "'" & CStr(tmpValue)
                        Else
                            rng.Value2 = tmpValue
                        End If

                        i = r + 1
                    Else
                        i = i + 1
                    End If

                Loop

                If r > c2 Then
                    c2 = r
                End If


            End If

        End If

        If isPicFld Then
            AfterUnMergePics(sh, rng0)
        End If

        ' If the criterion was already True, it is left as now set. Otherwise the saved value is
        ' restored. The direct path above returns before FindFormat is ever changed.
        If Not IsDBNull(oldFind) AndAlso CBool(oldFind) Then
        Else
            m_oXl.Application.FindFormat.MergeCells = oldFind
        End If
    End Sub

    ''' <summary>
    ''' 根据行列合并单元格
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <param name="flag"></param>
    ''' <param name="sh"></param>
    ''' <remarks></remarks>
    Private Sub MergeCellByRow(ByVal rng As Excel.Range, ByVal flag As Integer, ByVal sh As Excel.Worksheet)

        If flag = 2 AndAlso rng.Columns.Count = 1 Then
        ElseIf flag = 3 And rng.Rows.Count = 1 Then
        Else
            Dim rng1 As Excel.Range

            For i As Integer = IIf(flag = 2, rng.Row, rng.Column) To IIf(flag = 2, rng.Row + rng.Rows.Count - 1, rng.Column + rng.Columns.Count - 1)
                If flag = 2 Then
                    rng1 = sh.Range(sh.Cells(i, rng.Column), sh.Cells(i, rng.Column + rng.Columns.Count - 1))
                Else
                    rng1 = sh.Range(sh.Cells(rng.Row, i), sh.Cells(rng.Row + rng.Rows.Count - 1, i))
                End If

                rng1.Merge()
            Next
        End If

    End Sub

    ''' <summary>
    ''' 拆分单元格后，设置边框
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <param name="flag"></param>
    ''' <remarks></remarks>
    Private Sub UnMerge_procBorder(ByRef rng As Excel.Range, ByVal flag As Integer)
        ' Gives the split area the outer borders of the former block, and draws its new inner
        ' dividers in the style of the first cell's leading edge. Flag 3 works on the left, right
        ' and inside-vertical borders. Any other flag works on the top, bottom and
        ' inside-horizontal borders. The leading edge and the divider copy the first cell, and the
        ' trailing edge copies the last cell. Weight and colour are copied only when a line
        ' exists.
        Dim rng1 As Excel.Range = DirectCast(rng.Cells(1, 1), Excel.Range)
        Dim rng2 As Excel.Range = DirectCast(rng.Cells(rng.Rows.Count, rng.Columns.Count), Excel.Range)

        If flag = 3 Then
            Dim b As Excel.Border
            b = rng.Borders(Excel.XlBordersIndex.xlEdgeLeft)
            b.LineStyle = rng1.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle
            If rng1.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle <> Excel.XlLineStyle.xlLineStyleNone Then
                b.Weight = rng1.Borders(Excel.XlBordersIndex.xlEdgeLeft).Weight
                b.ColorIndex = rng1.Borders(Excel.XlBordersIndex.xlEdgeLeft).ColorIndex
            End If
            b = Nothing

            b = rng.Borders(Excel.XlBordersIndex.xlEdgeRight)
            b.LineStyle = rng2.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle
            If rng2.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle <> Excel.XlLineStyle.xlLineStyleNone Then
                b.Weight = rng2.Borders(Excel.XlBordersIndex.xlEdgeRight).Weight
                b.ColorIndex = rng2.Borders(Excel.XlBordersIndex.xlEdgeRight).ColorIndex
            End If
            b = Nothing

            b = rng.Borders(Excel.XlBordersIndex.xlInsideVertical)
            b.LineStyle = rng1.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle
            If rng1.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle <> Excel.XlLineStyle.xlLineStyleNone Then
                b.Weight = rng1.Borders(Excel.XlBordersIndex.xlEdgeLeft).Weight
                b.ColorIndex = rng1.Borders(Excel.XlBordersIndex.xlEdgeLeft).ColorIndex
            End If
            b = Nothing
        Else
            Dim b As Excel.Border
            b = rng.Borders(Excel.XlBordersIndex.xlEdgeTop)
            b.LineStyle = rng1.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle
            If rng1.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle <> Excel.XlLineStyle.xlLineStyleNone Then
                b.Weight = rng1.Borders(Excel.XlBordersIndex.xlEdgeTop).Weight
                b.ColorIndex = rng1.Borders(Excel.XlBordersIndex.xlEdgeTop).ColorIndex
            End If
            b = Nothing

            b = rng.Borders(Excel.XlBordersIndex.xlEdgeBottom)
            b.LineStyle = rng2.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle
            If rng2.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle <> Excel.XlLineStyle.xlLineStyleNone Then
                b.Weight = rng2.Borders(Excel.XlBordersIndex.xlEdgeBottom).Weight
                b.ColorIndex = rng2.Borders(Excel.XlBordersIndex.xlEdgeBottom).ColorIndex
            End If
            b = Nothing

            b = rng.Borders(Excel.XlBordersIndex.xlInsideHorizontal)
            b.LineStyle = rng1.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle
            If rng1.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle <> Excel.XlLineStyle.xlLineStyleNone Then
                b.Weight = rng1.Borders(Excel.XlBordersIndex.xlEdgeTop).Weight
                b.ColorIndex = rng1.Borders(Excel.XlBordersIndex.xlEdgeTop).ColorIndex
            End If
            b = Nothing

        End If
    End Sub


    ''' <summary>
    ''' Removes protection from sheets of the named workbook, or of the active workbook when no name
    ''' is given. sheetIds is "*" for every worksheet, or a comma-separated list of worksheet
    ''' indexes. The method returns True when any unProtectSheet call returns True.
    ''' </summary>
    Public Function UnProtectBook(ByVal sheetIds As String, ByVal pwd As String, Optional ByVal fileName As String = "", Optional ByVal forSaveFile As Boolean = False) As Boolean

        'fileName save file name
        Dim wbk As Excel.Workbook = Nothing
        Dim ret As Boolean
        If fileName <> "" Then
            wbk = m_oXl.Workbooks(fileName)
        Else
            wbk = m_oXl.ActiveWorkbook
        End If

        ' The returned flag tells whether screen refresh must be turned back on at the end.
        Dim restore As Boolean = screenRefresh(False)

        ' The workbook structure is unprotected only on Excel older than 2013 or when preparing a
        ' save.
        If Not g_bEqualOrGreaterExcel2013 OrElse forSaveFile Then
            wbk.Unprotect(pwd)
        End If


        Dim i, shIndex, i1, i2 As Integer
        Dim withActive As Boolean
        Dim items() As String
        shIndex = DirectCast(wbk.ActiveSheet, Excel.Worksheet).Index
        If sheetIds = "*" Then
            i1 = 1
            i2 = wbk.Worksheets.Count
            For i = i1 To i2
                ' The active sheet is skipped in the loop and handled after all the others through
                ' withActive, so it is always the last sheet processed.
                If i <> shIndex Then
                    If unProtectSheet(i, pwd, wbk) Then
                        ret = True
                    End If
                Else
                    withActive = True
                End If
            Next
        Else
            items = Split(sheetIds, ",")
            For i = 0 To UBound(items)
                If shIndex <> CInt(items(i)) Then
                    If unProtectSheet(CInt(items(i)), pwd, wbk) Then
                        ret = True
                    End If
                Else
                    withActive = True
                End If
            Next
        End If

        If withActive Then
            If unProtectSheet(shIndex, pwd, wbk) Then
                ret = True
            End If
        End If

        If restore Then
            screenRefresh(True)
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Removes workbook structure protection with pwd. Finally turns screen refresh back on even
    ''' when Unprotect throws, for example on a wrong password, and the exception still reaches the
    ''' caller.
    ''' </summary>
    Public Sub UnProtectBookStructure(ByVal pwd As String, ByVal fileName As String) Implements IOperator.UnProtectBookStructure

        'fileName save file name
        Dim wbk As Excel.Workbook = Nothing

        If fileName <> "" Then
            wbk = m_oXl.Workbooks(fileName)
        Else
            wbk = m_oXl.ActiveWorkbook
        End If
        Dim restore As Boolean = screenRefresh(False)

        Try
            wbk.Unprotect(pwd)
        Finally
            If restore Then
                screenRefresh(True)
            End If
        End Try
    End Sub

End Class
