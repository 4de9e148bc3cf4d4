' Merges runs of equal cell values on an Excel worksheet, either down the rows of a range (flag 2)
' or across its columns (flag 3), and optionally splits runs wherever a second, dependent range
' changes value. When pictures are involved, the Before/After picture routines run around the
' merge or unmerge. They write picture names into the anchor cells, then hide, move, resize and
' re-show pictures so that one visible picture sits centred in each merge area. setMerge turns off
' workbook events and alert dialogs for its whole run and restores them afterwards, even when an
' error is swallowed. The link-cell helpers capture a cell's alignment and font into the shared
' m_oCellStyleCache so that it can be reapplied after a hyperlink is inserted.
Imports System.Runtime.InteropServices
Imports ESCOMMONCLASS
Imports Microsoft.Office.Interop
Imports Office = Microsoft.Office.Core

Partial Public Class xlOperator
    Inherits StandardOleMarshalObject
    Implements IOperator

    ''' <summary>
    ''' flag 2 merges vertical runs using the first column's values, and flag 3 merges horizontal
    ''' runs using the first row's values; any other flag merges nothing. With sheetId 0 the active
    ''' sheet's selection replaces r1..c2, but the depend coordinates are still used as passed.
    ''' </summary>
    Public Sub setMerge(ByVal flag As Integer, ByVal sheetId As Integer _
    , ByVal r1 As Integer, ByVal c1 As Integer _
    , ByVal r2 As Integer, ByVal c2 As Integer _
    , Optional ByVal withLink As Boolean = False _
    , Optional ByVal dependR1 As Integer = 0 _
    , Optional ByVal dependC1 As Integer = 0 _
    , Optional ByVal dependR2 As Integer = 0 _
    , Optional ByVal dependC2 As Integer = 0 _
    , Optional ByVal isPicFld As Boolean = False _
    ) Implements IOperator.setMerge

        ' Events are switched back on at the end only when bEnable is True.
        Dim bEnable As Boolean = EnableEvent(False)
        Dim bOldDispAlert As Boolean

        ' Merging cells that hold several values makes Excel show a warning dialog, so alerts stay
        ' off while merging and are restored only if they were on before.
        bOldDispAlert = m_oXl.DisplayAlerts
        If bOldDispAlert Then
            m_oXl.DisplayAlerts = False
        End If

        Try
            Dim wsh As Excel.Worksheet = Nothing
            Dim rng As Excel.Range = Nothing
            Dim rngPicFld As Excel.Range
            Dim rngCur As Excel.Range = Nothing
            Dim withDependFld As Boolean = False

            If sheetId <> 0 Then
                wsh = m_oXl.ActiveWorkbook.Worksheets(sheetId)
                rng = wsh.Range(wsh.Cells(r1, c1), wsh.Cells(r2, c2))
                If dependR1 > 0 Then
                    withDependFld = True
                    rngCur = wsh.Range(wsh.Cells(dependR1, dependC1), wsh.Cells(dependR2, dependC2))
                End If
            Else
                wsh = m_oXl.ActiveSheet
                rng = m_oXl.Selection
                sheetId = wsh.Index
                r1 = rng.Row
                c1 = rng.Column
                ' The last row and column are derived from the selection's size; a selection
                ' starting at row 5 with 4 rows gives r2 = 5 + 4 - 1 = 8.
                r2 = r1 + rng.Rows.Count - 1
                c2 = c1 + rng.Columns.Count - 1
                If dependR1 > 0 Then
                    withDependFld = True
                    rngCur = wsh.Range(wsh.Cells(dependR1, dependC1), wsh.Cells(dependR2, dependC2))
                End If
            End If

            ' A single cell has nothing to merge. Exit Try skips the picture hooks, but events and
            ' alerts are still restored below.
            If r1 = r2 AndAlso c1 = c2 Then
                Exit Try
            End If

            ' rngPicFld keeps the whole target range, because rng is reassigned to each block
            ' while looping and AfterMergePics needs the original.
            rngPicFld = rng
            If isPicFld Then
                ' This runs before Value2 is read, so picture names written into anchor cells take
                ' part in the value comparison below.
                BeforeMergePics(wsh, rngPicFld)
            End If

            Dim blockStart As Object = Nothing
            Dim curBlockVal As Object = Nothing
            Dim blockStartDepend As Object = Nothing
            Dim curBlockValDepend As Object = Nothing

            ' The single-cell case has already returned, so rng has several cells and Value2
            ' yields a 1-based two-dimensional array indexed (row offset, column offset).
            Dim aryVal As Object(,) = CType(rng.Value2, Object(,))
            Dim aryValDepend As Object(,)

            If withDependFld Then
                aryValDepend = CType(rngCur.Value2, Object(,))
            End If

            Dim sAddress As String = ""

            Dim mergCount As Integer = 0

            If flag = 2 Then
                '先对（链接）依附字段的内容连续相同的区域作处理
                If withDependFld Then
                    Dim rngDpd As Excel.Range
                    ' Only the top cell of a vertical merge area holds a value. Its value is
                    ' copied into the following rows of aryValDepend, skipping i past them, so the
                    ' whole merged block compares as one dependent value. For example, depend rows
                    ' 1-3 merged with "A" become "A","A","A".
                    For i As Integer = 1 To rngCur.Cells.Count
                        rngDpd = rngCur.Cells(i, 1)
                        If rngDpd.MergeArea.Rows.Count > 1 Then
                            For m As Integer = 2 To rngDpd.MergeArea.Rows.Count
                                i += 1
                                aryValDepend(i, 1) = rngDpd.Value2
                            Next
                        End If
                    Next
                End If

                ' Starting from "" means the first non-empty value always opens a new block. An
                ' empty run never satisfies the Len check below, so blank cells are never merged.
                blockStart = ""
                blockStartDepend = ""

                Dim blockStartRow As Integer = r1
                Dim blockEndRow As Integer = r1

                ' Only the first column's values decide the blocks, but each merge spans every
                ' column from c1 to c2.
                For i As Integer = r1 To r2
                    curBlockVal = aryVal(i - r1 + 1, 1)
                    If withDependFld Then
                        ' Rows outside dependR1..dependR2 get "" as their dependent value, so
                        ' there only the main value decides.
                        curBlockValDepend = If(dependR1 <= i AndAlso i <= dependR2, aryValDepend(i - dependR1 + 1, 1), "")
                    End If

                    If withDependFld = False Then '不需要考虑依附字段的情况
                        ' Values are compared as text via CStr, so the number 1 and the text "1"
                        ' count as equal, and Nothing compares equal to "".
                        If CStr(curBlockVal) = CStr(blockStart) Then
                            '内容没有发生变化时不需要处理
                            blockEndRow = i
                            Continue For
                        End If
                    ElseIf CStr(curBlockVal) = CStr(blockStart) AndAlso CStr(curBlockValDepend) = CStr(blockStartDepend) Then
                        blockEndRow = i
                        Continue For
                    End If

                    ' A block is queued only when it has at least two rows and a non-empty value.
                    ' For values A, A, B in rows 3-5, row 5 closes block A and queues rows 3-4
                    ' across c1..c2.
                    If blockEndRow > blockStartRow And Len(CStr(blockStart)) > 0 Then '有2行或2行以上
                        rng = wsh.Range(wsh.Cells(blockStartRow, c1), wsh.Cells(blockEndRow, c2))
                        ' Block addresses are joined with commas into one multi-area reference. It
                        ' is merged and cleared every 10 blocks, which keeps the address string
                        ' short.
                        AppItemToList(rng.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1), sAddress, ",")
                        mergCount += 1
                        If mergCount >= 10 Then
                            If Not String.IsNullOrEmpty(sAddress) Then
                                wsh.Range(sAddress).Merge()
                                mergCount = 0
                                sAddress = ""
                            End If
                        End If
                    End If

                    blockStart = curBlockVal
                    If withDependFld Then
                        blockStartDepend = curBlockValDepend
                    End If

                    blockStartRow = i
                    blockEndRow = i
                Next i
                ' The loop only flushes a block when a different value arrives, so the run that
                ' reaches r2 is queued here.
                If blockEndRow > blockStartRow And Len(CStr(curBlockVal)) > 0 Then
                    rng = wsh.Range(wsh.Cells(blockStartRow, c1), wsh.Cells(blockEndRow, c2))
                    AppItemToList(rng.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1), sAddress, ",")
                End If
                ' Merges whatever is still queued after the last batch of ten.
                If Not String.IsNullOrEmpty(sAddress) Then
                    wsh.Range(sAddress).Merge()
                    mergCount = 0
                    sAddress = ""
                End If
            ElseIf flag = 3 Then
                If withDependFld Then
                    Dim rngDpd As Excel.Range
                    For i As Integer = 1 To rngCur.Cells.Count
                        ' Mirrors the row case: the top-left value of each horizontal merge area
                        ' in the depend row is copied to the columns it covers.
                        rngDpd = rngCur.Cells(1, i)
                        If rngDpd.MergeArea.Columns.Count > 1 Then
                            For m As Integer = 2 To rngDpd.MergeArea.Columns.Count
                                i += 1
                                aryValDepend(1, i) = rngDpd.Value2
                            Next
                        End If
                    Next
                End If

                blockStart = ""
                blockStartDepend = ""

                Dim blockStartCol As Integer = c1
                Dim blockEndCol As Integer = c1

                For i As Integer = c1 To c2
                    ' Only row r1's values decide the blocks, and each merge spans rows r1 to r2.
                    curBlockVal = aryVal(1, i - c1 + 1)
                    If withDependFld Then
                        ' Columns outside dependC1..dependC2 compare with "" as their dependent
                        ' value.
                        curBlockValDepend = If(dependC1 <= i AndAlso i <= dependC2, aryValDepend(1, i - dependC1 + 1), "")
                    End If

                    If Not withDependFld Then
                        '不需要考虑依附字段的情况
                        If CStr(curBlockVal) = CStr(blockStart) Then
                            '内容没有发生变化时不需要处理
                            blockEndCol = i
                            Continue For
                        End If
                    ElseIf CStr(curBlockVal) = CStr(blockStart) AndAlso CStr(curBlockValDepend) = CStr(blockStartDepend) Then
                        blockEndCol = i
                        Continue For
                    End If

                    ' A block is queued only if it covers at least two columns and has a non-empty
                    ' value; ten queued blocks are merged at once.
                    If blockEndCol > blockStartCol AndAlso Len(CStr(blockStart)) > 0 Then
                        '有2个字段或2个字段以上
                        rng = wsh.Range(wsh.Cells(r1, blockStartCol), wsh.Cells(r2, blockEndCol))
                        AppItemToList(rng.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1), sAddress, ",")
                        mergCount += 1
                        If mergCount >= 10 Then
                            If Not String.IsNullOrEmpty(sAddress) Then
                                wsh.Range(sAddress).Merge()
                                mergCount = 0
                                sAddress = ""
                            End If
                        End If
                    End If

                    blockStart = curBlockVal
                    If withDependFld Then
                        blockStartDepend = curBlockValDepend
                    End If

                    blockStartCol = i
                    blockEndCol = i
                Next i

                ' Queues the final run that ends at c2, which no later column could close.
                If blockEndCol > blockStartCol And Len(CStr(curBlockVal)) > 0 Then
                    rng = wsh.Range(wsh.Cells(r1, blockStartCol), wsh.Cells(r2, blockEndCol))
                    AppItemToList(rng.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1), sAddress, ",")
                End If
                If Not String.IsNullOrEmpty(sAddress) Then
                    wsh.Range(sAddress).Merge()
                    mergCount = 0
                    sAddress = ""
                End If
            End If

            If isPicFld Then
                ' This is called with the original range, so it covers pictures in all merged
                ' blocks.
                AfterMergePics(wsh, rngPicFld)
            End If
        Catch ex As Exception
        End Try

        If bEnable Then
            EnableEvent(True)
        End If

        If bOldDispAlert Then
            m_oXl.DisplayAlerts = True
        End If

    End Sub

    ''' <summary>
    ''' Fits a picture inside the merge area of its top-left cell with a margin of space points on
    ''' each side (8 when g_bRibbonX, else 5), keeping its aspect ratio and centring it. With an
    ''' area of 100x60 and space 5, the box is 90x50. A 200x100 picture has ratio 2 &gt; 1.8, so it
    ''' becomes 90 wide and 45 high, placed at Left+5 and Top+7.5.
    ''' </summary>
    Public Sub ResizeShape(ByVal shape As Excel.Shape) Implements IOperator.ResizeShape
        Dim rngCel As Excel.Range = shape.TopLeftCell
        Dim space As Integer = IIf(g_bRibbonX, 8, 5)
        Dim lCelWidth As Double
        Dim lCelHeight As Double
        lCelWidth = rngCel.MergeArea.Width
        lCelHeight = rngCel.MergeArea.Height
        Dim lNewShapeW As Single = lCelWidth - (space * 2)
        Dim lNewShapeH As Single = lCelHeight - (space * 2)
        Dim lNewShapeL As Single
        Dim lNewShapeT As Single

        ' When the area is too small for the margins, the picture shrinks to 1x1 at the area's
        ' centre.
        If lNewShapeW <= 0 OrElse lNewShapeH <= 0 Then
            lNewShapeW = 1
            lNewShapeH = 1
            lNewShapeL = rngCel.Left + lCelWidth / 2
            lNewShapeT = rngCel.Top + lCelHeight / 2
        Else
            Dim shpRatio As Single = shape.Width / shape.Height
            Dim celRatio As Single = lNewShapeW / lNewShapeH
            ' The side that is relatively larger is fitted to the box, and the other side is
            ' scaled from the picture's original ratio.
            If shpRatio > celRatio Then
                lNewShapeH = shape.Height / shape.Width * lNewShapeW
            Else
                lNewShapeW = shape.Width / shape.Height * lNewShapeH
            End If

            lNewShapeL = rngCel.Left + (lCelWidth - lNewShapeW) / 2
            lNewShapeT = rngCel.Top + (lCelHeight - lNewShapeH) / 2
        End If


        shape.Top = lNewShapeT
        shape.Left = lNewShapeL
        shape.Width = lNewShapeW
        shape.Height = lNewShapeH

    End Sub

    ''' <summary>
    ''' Writes each picture's name into its top-left cell when that cell lies inside rng,
    ''' overwriting the cell's value. setMerge then reads these names as the cells' values.
    ''' </summary>
    Public Sub BeforeMergePics(ByVal sh As Excel.Worksheet, ByVal rng As Excel.Range) Implements IOperator.BeforeMergePics
        If sh.Shapes.Count = 0 Then Return

        Dim row1 As Integer
        Dim col1 As Integer
        Dim row2 As Integer
        Dim col2 As Integer
        Dim shpCel As Excel.Range

        row1 = rng.Row
        col1 = rng.Column
        row2 = row1 + rng.Rows.Count - 1
        col2 = col1 + rng.Columns.Count - 1

        For Each shape As Excel.Shape In sh.Shapes
            If shape.Type <> Office.MsoShapeType.msoPicture AndAlso _
            shape.Type <> Office.MsoShapeType.msoLinkedPicture Then Continue For

            shpCel = shape.TopLeftCell.MergeArea.Cells(1, 1)
            If (shape.Type = Office.MsoShapeType.msoPicture Or shape.Type = Office.MsoShapeType.msoLinkedPicture) AndAlso _
                shape.TopLeftCell.Row >= row1 AndAlso shape.TopLeftCell.Row <= row2 AndAlso _
                shape.TopLeftCell.Column >= col1 AndAlso shape.TopLeftCell.Column <= col2 Then
                shape.TopLeftCell.Value2 = shape.Name
            End If
        Next

    End Sub

    ''' <summary>
    ''' For each picture anchored inside rng: if its anchor is not the top-left cell of its merge
    ''' area, the picture is hidden. Otherwise it is resized to the merge area, an empty-address
    ''' hyperlink is added over that area, and the picture is shown.
    ''' </summary>
    Public Sub AfterMergePics(ByVal sh As Excel.Worksheet, ByVal rng As Excel.Range) Implements IOperator.AfterMergePics
        If sh.Shapes.Count = 0 Then Return
        Dim row1 As Integer
        Dim col1 As Integer
        Dim row2 As Integer
        Dim col2 As Integer

        row1 = rng.Row
        col1 = rng.Column
        row2 = row1 + rng.Rows.Count - 1
        col2 = col1 + rng.Columns.Count - 1

        For Each shape As Excel.Shape In sh.Shapes
            If (shape.Type = Office.MsoShapeType.msoPicture Or shape.Type = Office.MsoShapeType.msoLinkedPicture) AndAlso _
                shape.TopLeftCell.Row >= row1 AndAlso shape.TopLeftCell.Row <= row2 AndAlso _
                shape.TopLeftCell.Column >= col1 AndAlso shape.TopLeftCell.Column <= col2 Then
                ' Addresses are compared case-insensitively; a mismatch means the picture sits in
                ' a cell that merging has covered.
                If String.Compare(shape.TopLeftCell.MergeArea.Cells(1, 1).Address.ToString(), shape.TopLeftCell.Address.ToString(), True) <> 0 Then
                    shape.Visible = Office.MsoTriState.msoFalse
                Else
                    ResizeShape(shape)

                    sh.Hyperlinks.Add(shape.TopLeftCell.MergeArea, "")
                    shape.Visible = Office.MsoTriState.msoTrue
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Before unmerging, each visible picture inside rng that is not at its merge area's top-left
    ''' is moved to that corner and hidden. The top-left addresses of merge areas holding a locked
    ''' picture are collected, and every picture on the sheet anchored in one of those areas is then
    ''' locked.
    ''' </summary>
    Public Sub BeforeUnMergePics(ByVal sh As Excel.Worksheet, ByVal rng As Excel.Range) Implements IOperator.BeforeUnMergePics
        If sh.Shapes.Count = 0 Then Return
        Dim row1 As Integer
        Dim col1 As Integer
        Dim row2 As Integer
        Dim col2 As Integer
        Dim shpCel As Excel.Range
        Dim celPic As Excel.Range
        Dim shape As Excel.Shape
        Dim shape1 As Excel.Shape

        row1 = rng.Row
        col1 = rng.Column
        row2 = row1 + rng.Rows.Count - 1
        col2 = col1 + rng.Columns.Count - 1

        Dim lockCels As Generic.Dictionary(Of String, Boolean) = New Generic.Dictionary(Of String, Boolean)()

        For Each shape In sh.Shapes
            If shape.Type <> Office.MsoShapeType.msoPicture AndAlso shape.Type <> Office.MsoShapeType.msoLinkedPicture Then Continue For
            shpCel = shape.TopLeftCell.MergeArea.Cells(1, 1)
            If (shape.Type = Office.MsoShapeType.msoPicture Or shape.Type = Office.MsoShapeType.msoLinkedPicture) AndAlso _
                shape.TopLeftCell.Row >= row1 AndAlso shape.TopLeftCell.Row <= row2 AndAlso _
                shape.TopLeftCell.Column >= col1 AndAlso shape.TopLeftCell.Column <= col2 Then

                If shape.Visible = Office.MsoTriState.msoTrue AndAlso _
                shpCel.Address.ToString() <> shape.TopLeftCell.Address.ToString() Then
                    shape.Top = shpCel.Top
                    shape.Left = shpCel.Left
                    shape.Visible = Office.MsoTriState.msoFalse
                End If

                ' The dictionary serves as a set of addresses; ContainsKey prevents Add from
                ' throwing on a duplicate key.
                If shape.Locked AndAlso lockCels.ContainsKey(shpCel.Address.ToString()) = False Then
                    lockCels.Add(shpCel.Address.ToString(), True)
                End If
            End If
        Next

        If lockCels.Count > 0 Then
            ' This pass has no range check, so pictures outside rng are locked too when they share
            ' a collected merge area.
            For Each shape1 In sh.Shapes
                If shape1.Type <> Office.MsoShapeType.msoPicture AndAlso shape1.Type <> Office.MsoShapeType.msoLinkedPicture Then Continue For
                celPic = shape1.TopLeftCell.MergeArea.Cells(1, 1)
                If lockCels.ContainsKey(celPic.Address.ToString()) Then shape1.Locked = True
            Next
        End If

    End Sub

    ''' <summary>
    ''' After unmerging, each picture anchored in rng is resized to its cell's current merge area,
    ''' given an empty-address hyperlink over that area and made visible.
    ''' </summary>
    Public Sub AfterUnMergePics(ByVal sh As Excel.Worksheet, ByVal rng As Excel.Range) Implements IOperator.AfterUnMergePics
        If sh.Shapes.Count = 0 Then Return
        Dim row1 As Integer
        Dim col1 As Integer
        Dim row2 As Integer
        Dim col2 As Integer

        row1 = rng.Row
        col1 = rng.Column
        row2 = row1 + rng.Rows.Count - 1
        col2 = col1 + rng.Columns.Count - 1

        For Each shape As Excel.Shape In sh.Shapes
            If (shape.Type = Office.MsoShapeType.msoPicture Or shape.Type = Office.MsoShapeType.msoLinkedPicture) AndAlso _
                shape.TopLeftCell.Row >= row1 AndAlso shape.TopLeftCell.Row <= row2 AndAlso _
                shape.TopLeftCell.Column >= col1 AndAlso shape.TopLeftCell.Column <= col2 Then
                ResizeShape(shape)

                sh.Hyperlinks.Add(shape.TopLeftCell.MergeArea, "")
                shape.Visible = Office.MsoTriState.msoTrue
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds a hyperlink target and adds it to cell. The cell's style is captured before the
    ''' insert and reapplied afterwards unless notSetStyle is True.
    ''' </summary>
    Private Sub addLinkByCell(ByVal sh As Excel.Worksheet _
                          , ByVal cell As Excel.Range, ByVal path As String, Optional ByVal display As String = "" _
                          , Optional ByVal linkFile As Boolean = False _
                          , Optional ByVal notSetStyle As Boolean = False)
        If display <> "" Then
            cell.Value = ""
        End If

        If Not notSetStyle Then
            GetStyleOfLinkCell(m_oCellStyleCache, cell)
        End If
        Dim hyper As Excel.Hyperlink
        Dim srcPath As String = ""
        If Len(path) > 0 And path = display Then
            srcPath = path
            ' The test looks for "http" anywhere in the lowered path, so "https" addresses also
            ' pass through unchanged.
            If InStr(LCase(path), "http") > 0 Or InStr(LCase(path), "ftp:") > 0 Or InStr(LCase(path), "mailto:") > 0 Then
            ElseIf InStr(LCase(path), "@") > 0 Then
                srcPath = "mailto:" & path
            Else
                srcPath = "http://" & path
            End If
        ElseIf linkFile Then
            srcPath = path
        End If

        hyper = Nothing
        Try
            ' If Excel rejects the target, the error is ignored and the fallback below adds a
            ' hyperlink with an empty address and the same display text.
            hyper = sh.Hyperlinks.Add(cell, srcPath, , , display)

        Catch ex As Exception
        End Try

        If hyper Is Nothing Then
            hyper = sh.Hyperlinks.Add(cell, "", , , display)
        End If

        If Not notSetStyle Then
            SetStyleOfLinkCell(m_oCellStyleCache, cell)
        End If
    End Sub

    ''' <summary>
    ''' Captures one cell's style into the shared m_oCellStyleCache; SetStyleOfLinkCellOnFld applies
    ''' that cache later, so this must be called first.
    ''' </summary>
    Public Sub GetStyleOfLinkCellOnFld(ByVal sheetId As Integer, ByVal r As Integer, ByVal c As Integer)
        Dim sh As Excel.Worksheet = m_oXl.ActiveWorkbook.Worksheets(sheetId)
        Dim rng As Excel.Range = sh.Cells(r, c)

        GetStyleOfLinkCell(m_oCellStyleCache, rng)

    End Sub

    ''' <summary>
    ''' Applies the style last captured into m_oCellStyleCache to every cell in the rectangle r1,c1
    ''' to r2,c2.
    ''' </summary>
    Public Sub SetStyleOfLinkCellOnFld(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer _
                                       , ByVal r2 As Integer, ByVal c2 As Integer)
        Dim sh As Excel.Worksheet = m_oXl.ActiveWorkbook.Worksheets(sheetId)
        Dim rng As Excel.Range = sh.Range(sh.Cells(r1, c1), sh.Cells(r2, c2))

        SetRngStyleOfLinkCell(m_oCellStyleCache, rng)

    End Sub


    ''' <summary>
    ''' Copies the cell's alignment, wrapping, orientation, indent, shrink-to-fit, reading order,
    ''' merge flag and main font attributes into cellStyleCache. ByRef makes the writes land in the
    ''' caller's cache.
    ''' </summary>
    Private Sub GetStyleOfLinkCell(ByRef cellStyleCache As MyCellStyleOfLinkCell, ByVal cell As Excel.Range)
        Dim rng As Excel.Range
        rng = cell
        cellStyleCache.iHorizontal = rng.HorizontalAlignment
        cellStyleCache.iVertical = rng.VerticalAlignment
        cellStyleCache.bWrapText = rng.WrapText
        cellStyleCache.iOrientation = rng.Orientation
        cellStyleCache.bAddIndent = rng.AddIndent
        cellStyleCache.iIndentLevel = rng.IndentLevel
        cellStyleCache.bShrinkToFit = rng.ShrinkToFit
        cellStyleCache.iReadingOrder = rng.ReadingOrder
        cellStyleCache.bMergeCells = rng.MergeCells
        rng = Nothing

        ' The font is read from the same cell in a second step, after the alignment properties.
        Dim f As Excel.Font = cell.Font
        cellStyleCache.sFontName = f.Name
        cellStyleCache.sFontStyle = f.FontStyle
        cellStyleCache.iSize = f.Size
        cellStyleCache.bStrikethrough = f.Strikethrough
        cellStyleCache.bSuperscript = f.Superscript
        cellStyleCache.bSubscript = f.Subscript
        f = Nothing
    End Sub

End Class
