Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Office.Interop
Imports System.Linq
Imports System.Security.Permissions
Imports System.Runtime.InteropServices.Marshal
Imports System.Collections.Generic
Imports Microsoft.Office.Core
Imports System.Text
Imports System.Drawing
Imports System.Windows.Forms

Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports EsXlUI
Imports System.Reflection
Imports Microsoft.VisualBasic.Strings
Partial Public Class xlOperator
    Inherits System.Runtime.InteropServices.StandardOleMarshalObject
    Implements IOperator

    Public Function AddLink(ByVal shIdx As Integer, ByVal r As Integer, ByVal c As Integer, Optional ByVal path As String = "", Optional ByVal display As String = "", Optional ByVal linkFile As Boolean = False, Optional ByVal notSetStyle As Boolean = False,
    Optional ByVal r2 As Integer = 0, Optional ByVal c2 As Integer = 0, Optional ByVal setPromptStyleType As CESEnum_SetPromptStyleType = CESEnum_SetPromptStyleType.None) As Boolean
        Dim cell As Excel.Range
        Dim isSingleCell As Boolean
        Dim sh As Excel.Worksheet

        Try
            If (m_oXl.ActiveWorkbook Is Nothing) Then
                Return False
            End If
            If shIdx <= 0 Then
                Return False
            End If
            If shIdx > m_oXl.ActiveWorkbook.Sheets.Count Then
                Return False
            End If
            sh = CType(m_oXl.ActiveWorkbook.Worksheets(shIdx), Excel.Worksheet)
            cell = DirectCast(sh.Cells.Item(r, c), Excel.Range)
            If (cell Is Nothing) Then Exit Function
            ' Links go only on the top-left cell of a merge area; any other cell returns False.
            If cell.Row <> DirectCast(cell.MergeArea.Cells.Item(1, 1), Excel.Range).Row OrElse cell.Column <> DirectCast(cell.MergeArea.Cells.Item(1, 1), Excel.Range).Column Then
                Exit Function
            End If
            ' A zero end row or column means the range is the single start cell.
            If r2 = Nothing Then r2 = r
            If c2 = Nothing Then c2 = c
            cell = sh.Range(sh.Cells(r, c), sh.Cells(r2, c2))
            ' MergeCells is DBNull when the range is partly merged.
            If Not IsDBNull(cell.MergeCells) AndAlso cell.MergeCells Then
                Try
                    DelLinkOnCell(cell.MergeArea)
                Catch ex As Exception
                    ' If the whole range has no single merge area, the first cell's merge area is
                    ' used.
                    DelLinkOnCell(cell.Cells(1, 1).MergeArea)
                End Try
            Else
                DelLinkOnCell(cell)
            End If
            ' A range covering exactly the first cell's merge area is treated as that one merged
            ' cell.
            isSingleCell = Me.isSingleCell_(cell)
            If (isSingleCell) Then
                cell = cell.Cells(1, 1).MergeArea
            End If
            SetRngLocked(shIdx, r, r2, c, c2, False, isSingleCell, setPromptStyleType)
            addLinkByCell(sh, cell, path, display, linkFile, notSetStyle)
            Return True
        Catch ex As Exception
        End Try
    End Function
    Private Function DelLinkOnCell(ByRef cell As Excel.Range) As Boolean
        Try
            Dim hyp As Integer
            hyp = cell.Hyperlinks.Count
            If hyp > 0 Then
                If g_bEqualOrGreaterExcel2010 Then
                    ' ClearHyperlinks is called late-bound so the code also runs against older
                    ' interop libraries.
                    GetType(Excel.Range).InvokeMember("ClearHyperlinks", BindingFlags.Public + BindingFlags.Instance + BindingFlags.InvokeMethod,
                        Nothing, cell, New Object() {})
                Else
                    Dim bFormula As Boolean = cell.HasFormula
                    Dim bArray As Boolean = False
                    Dim v As Object
                    If bFormula Then
                        bArray = cell.HasArray
                        If bArray Then
                            v = cell.FormulaArray
                        Else
                            v = cell.Formula
                        End If
                    Else
                        v = cell.Value2
                    End If
                    cell.ClearContents()
                    ' Array formulas must be written back through FormulaArray, or they would
                    ' return as ordinary formulas.
                    If bArray Then
                        cell.FormulaArray = v
                    Else
                        If bFormula Then
                            cell.Formula = v
                        Else
                            cell.Value2 = v
                        End If
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Uses the same 1 pt inset as the barcode branch of AddPicture, so the generated image matches
    ''' the space it will fill.
    ''' </summary>
    Public Sub GetCellSizeForBarCode(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByRef width As Integer, ByRef height As Integer)
        Dim r As Excel.Range
        Dim sh As Excel.Worksheet = TryCast(m_oXl.ActiveWorkbook.Worksheets(sheetId), Excel.Worksheet)
        r = CType(sh.Cells(r1, c1), Excel.Range)
        Dim w As Double = r.MergeArea.Width
        Dim h As Double = r.MergeArea.Height
        Dim offset As Integer = 1
        w = w - offset * 2
        h = h - offset * 2
        If g_bRibbonX Then
            h = h - offset
        End If
        ' Example: a 60 x 30 pt merge area gives 58 x 28 pt, or 58 x 27 with the ribbon UI, so 77
        ' x 37 (or 36) px after truncation.
        width = Microsoft.VisualBasic.Int(w / cstPiexl2Point)
        height = Microsoft.VisualBasic.Int(h / cstPiexl2Point)
    End Sub
    Public Function PastePicFromClipboard(ByRef path As String, ByRef shIdx As Integer, ByRef r As Integer, ByRef c As Integer) As Boolean
        Dim cell As Excel.Range
        If (m_oXl.ActiveWorkbook Is Nothing) Then Exit Function
        Dim sh As Excel.Worksheet = CType(m_oXl.ActiveSheet, Excel.Worksheet)
        Try
            cell = m_oXl.ActiveCell
            If (cell Is Nothing) Then Exit Function
            r = m_oXl.ActiveCell.Row
            c = m_oXl.ActiveCell.Column
            shIdx = sh.Index
            Dim iData As IDataObject = Clipboard.GetDataObject()
            If iData.GetDataPresent(DataFormats.Bitmap) Then
                Dim pic As Image = CType(iData.GetData(DataFormats.Bitmap), Image)
                If pic Is Nothing Then Exit Function
                ' The name depends only on sheet index, row and column, so a later paste to the
                ' same cell overwrites the file.
                path = g_oXlMain.WorkDir & "\shape_" & sh.Index & "_" & r & "_" & c & ".jpg"
                Try
                    pic.Save(path)
                Finally
                    pic.Dispose()
                End Try
                Return True
            End If
        Catch ex As Exception
            ShowError(ex, "ESClient10 AddIn")
        End Try
    End Function
    Public Function AddPicture(ByVal shIdx As Integer, ByVal r As Integer, ByVal c As Integer, ByVal path As String, ByRef picName As String, Optional ByVal visible As Boolean = True, Optional ByVal isBarcode As Boolean = False, Optional ByVal fld2dBarcodeType As Integer = 0, Optional ByVal doUnlock As Boolean = True, Optional ByRef w As Integer = 0, Optional ByRef h As Integer = 0) As Boolean
        Dim cell As Excel.Range, width As Double, height As Double, borderWidth As Integer
        Dim left As Single, top As Single, newW As Single, newH As Single, picHeight As Single, picWidth As Single
        Dim bits As Bitmap
        picName = ""
        If m_oXl.ActiveWorkbook Is Nothing Then Exit Function
        If shIdx <= 0 Then Exit Function
        If shIdx > m_oXl.ActiveWorkbook.Worksheets.Count Then Exit Function
        Dim sh As Excel.Worksheet = CType(m_oXl.ActiveWorkbook.Worksheets(shIdx), Excel.Worksheet)
        cell = DirectCast(sh.Cells(r, c), Excel.Range)
        If cell Is Nothing Then Exit Function
        ' A picture for a cell inside a merge area but not its top-left cell is hidden and placed
        ' at the cell itself.
        If (Not cell.MergeCells Is Nothing) AndAlso cell.MergeCells Then
            If cell.Row <> cell.MergeArea.Row OrElse cell.Column <> cell.MergeArea.Column Then
                visible = False
                ClearPics(sh, cell, False)
            End If
        End If
        ' The cell's value holds the name of the picture already placed there, so that picture is
        ' removed before a new one is added.
        If (Not String.IsNullOrEmpty(CStr(cell.Value2))) Then
            deletePic(cell.Value2, shIdx, r, c)
        End If

        borderWidth = 5
        width = CDbl(cell.MergeArea.Width)
        height = CDbl(cell.MergeArea.Height)
        If (isBarcode) Then
            borderWidth = 1
            left = CInt(cell.Left + borderWidth)
            top = CInt(cell.Top + borderWidth)
            newW = CInt(width - borderWidth * 2)
            newH = CInt(height - borderWidth * 2)
            If (g_bRibbonX) Then
                top = top + borderWidth
                newH = newH - borderWidth
            End If
            ' Types 1 and 3 are forced square: each side is capped by the image's natural size,
            ' then both take the smaller one. A 100 x 40 inner area with an 80 x 80 pt image gives
            ' 40 x 40.
            If fld2dBarcodeType = 1 OrElse fld2dBarcodeType = 3 Then
                Try
                    bits = New Bitmap(path)
                Catch ex As Exception
                    Exit Function
                End Try
                picWidth = CSng(bits.Width * cstPiexl2Point)
                picHeight = CSng(bits.Height * cstPiexl2Point)
                bits.Dispose()
                bits = Nothing
                newW = CSng(IIf(newW < picWidth, newW, picWidth)) '最高是 bits的高 宽度
                newH = CSng(IIf(newH < picHeight, newH, picHeight))
                newW = CSng(IIf(newH < newW, newH, newW))
                newH = newW
            End If
            ' Type 4 caps width and height separately, so the aspect ratio is not kept.
            If fld2dBarcodeType = 4 Then
                Try
                    bits = New Bitmap(path)
                Catch ex As Exception
                    Exit Function
                End Try
                picWidth = CSng(bits.Width * cstPiexl2Point)
                picHeight = CSng(bits.Height * cstPiexl2Point)
                bits.Dispose()
                bits = Nothing
                newW = CSng(IIf(newW < picWidth, newW, picWidth)) '最高是 bits的高 宽度
                newH = CSng(IIf(newH < picHeight, newH, picHeight))
            End If

            left = CInt(cell.Left + (width - newW) / 2)
            top = CInt(cell.Top + (height - newH) / 2)
        Else
            borderWidth = 5
            If g_bRibbonX Then
                borderWidth = 8
            End If
            Dim picW As Integer = 0
            Dim picH As Integer = 0
            Dim fitW As Integer = 0
            Dim fitH As Integer = 0
            Try
                bits = New Bitmap(path)
            Catch ex As Exception
                Exit Function
            End Try
            picW = bits.Width
            picH = bits.Height
            bits.Dispose()
            bits = Nothing
            ' The side with the larger image-to-cell ratio decides the fit, so the other side
            ' never overflows. A 400 x 200 px image in a 100 x 60 cell fits width: 90 wide, 45
            ' high.
            Dim wscale As Double = picW / width
            Dim hscale As Double = picH / height
            If wscale >= hscale Then '匹配宽度
                fitW = width - borderWidth * 2
                fitH = CInt(picH * fitW / picW)
            Else  '匹配长度
                fitH = height - borderWidth * 2
                fitW = CInt(picW * fitH / picH)
            End If
            ' Cells smaller than both borders would give zero or negative sizes here.
            If fitW <= 0 Then fitW = 1
            If fitH <= 0 Then fitH = 1
            left = CInt(cell.Left + (width - fitW) / 2)
            top = CInt(cell.Top + (height - fitH) / 2)
            If g_bRibbonX Then
                top = top + 2
            End If
            newW = fitW
            newH = fitH
        End If
        Try
            If Not visible Then
                left = cell.Left
                top = cell.Top
            End If
            ' LinkToFile false and SaveWithDocument true embed the image, so the file on disk is
            ' not needed afterwards.
            Dim pic As Excel.Shape = sh.Shapes.AddPicture(path, MsoTriState.msoFalse, MsoTriState.msoTrue, left, top, newW, newH)
            pic.Visible = CType(IIf(visible, -1, 0), MsoTriState)

            With pic
                ' Under WPS the picture can be anchored to a different cell than requested, so it
                ' is moved back and resized.
                If g_bIsWps Then
                    If (pic.TopLeftCell.MergeArea.Address.ToLower <> cell.MergeArea.Address.ToLower) Then
                        .Left = left
                        .Top = top
                        .Width = newW
                        .Height = newH
                    End If
                End If
                .Locked = cell.Locked
            End With
            ' The name is the file's MD5, so the same image file always gets the same name, which
            ' is what the cell value stores.
            pic.Name = GetFileHashCode(path)
            cell.Font.Color = cell.Font.Background
            cell.Value2 = pic.Name
            cell.Font.Color = cell.Interior.Color
            ' The ";;;" format shows nothing, and FormulaHidden keeps the name out of the formula
            ' bar when the sheet is protected.
            cell.MergeArea.NumberFormatLocal = ";;;"
            cell.MergeArea.FormulaHidden = True
            picName = pic.Name
            If (doUnlock) Then
                SetRngLocked(shIdx, r, r, c, c, False)
            End If
            sh.Hyperlinks.Add(cell, "")
            w = CInt(newW)
            h = CInt(newH)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function GetFileHashCode(ByVal path As String) As String
        If (String.IsNullOrEmpty(path)) Then Return ""
        ' Hashes are cached by path for this instance, so a file changed later at the same path
        ' keeps its first hash.
        Static hashCodes As New Dictionary(Of String, String)
        Static md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
        If (hashCodes.ContainsKey(path)) Then
            Return hashCodes(path)
        End If
        Using fs As System.IO.FileStream = New System.IO.FileStream(path, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            ' Empty files return "" and are not cached.
            If (fs.Length = 0) Then Return ""
            Dim bytOut As Byte() = md5.ComputeHash(fs)
            Dim sb As New StringBuilder
            For Each b As Byte In bytOut
                sb.Append(b.ToString("x2"))
            Next
            hashCodes.Add(path, sb.ToString)
            Return sb.ToString
        End Using
    End Function
    Public Function AddValidationCircles(ByRef sheetName As String) As Boolean
        Dim r As Excel.Range, r2 As Excel.Range
        Dim sh As Excel.Worksheet, sh2 As Excel.Worksheet
        Try
            ClearStyleOfFillPromptCell_All()
            sheetName = ""
            ' Every sheet is circled before the search, which stops at the first sheet with an
            ' invalid entry.
            For Each sh In m_oXl.ActiveWorkbook.Worksheets
                sh.ClearCircles()
                sh.CircleInvalid()
            Next
            For Each sh2 In m_oXl.ActiveWorkbook.Worksheets
                r2 = Nothing
                r2 = MyFindSpecialCellsNoEvent(sh2.UsedRange, Excel.XlCellType.xlCellTypeAllValidation)
                If r2 Is Nothing = False Then
                    For Each r In r2
                        ' Entries with an information alert are allowed to be invalid, so only
                        ' stop and warning styles count.
                        If r.Validation.Value = False AndAlso r.Validation.AlertStyle <> Excel.XlDVAlertStyle.xlValidAlertInformation Then
                            sheetName = sh2.Name
                            AddValidationCircles = True
                            Exit Function
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
        Finally
            ' Prompt styles are restored even when circling or the search throws.
            SetStyleOfFillPromptCell_All()
        End Try
    End Function
    Private Function MyFindSpecialCellsNoEvent(ByRef rng As Excel.Range, ByVal findType As Excel.XlCellType) As Excel.Range
        Dim bEenableEvent As Boolean = EnableEvent(False)
        Try
            ' SpecialCells throws when no cell matches; that case returns Nothing.
            MyFindSpecialCellsNoEvent = rng.SpecialCells(findType)
        Catch ex As Exception
            MyFindSpecialCellsNoEvent = Nothing
        Finally
            ' Events are turned back on only when the returned flag says so, keeping the caller's
            ' event state.
            If bEenableEvent Then EnableEvent(True)
        End Try
    End Function
    Public Sub CacheFormulaCell_init() Implements IOperator.CacheFormulaCell_init
        m_cNewVal = Nothing
        m_cNewVal = New Collection
    End Sub

    Public Sub CacheFormulaCell_InsertRow(ByVal rcFlag As CESEnum_TabStyle, ByVal sheetId As Integer, ByVal base As Integer, ByVal num As Integer) Implements IOperator.CacheFormulaCell_InsertRow
        Dim i As Integer = 0
        Dim iCount As Integer = 0
        Dim oldVal As xlNewVal
        Try
            ' m_cNewVal is only created by CacheFormulaCell_init, which must run before this and
            ' before CacheFormulaCell_show.
            If (m_cNewVal.Count = 0) Then Exit Sub
            If (base <= 0) Then Exit Sub
            If (num <= 0) Then Exit Sub
            iCount = m_cNewVal.Count
            For i = 1 To iCount
                oldVal = CType(m_cNewVal.Item(i), xlNewVal)
                If oldVal.sheetId = sheetId Then
                    ' Only entries at or after base in the inserted direction move; e.g. base 5,
                    ' num 2 in row mode turns a cached row 7 into row 9, while row 4 stays.
                    If Not (rcFlag = CESEnum_TabStyle.box_redRow AndAlso oldVal.r >= base) Then
                        If rcFlag <> CESEnum_TabStyle.box_redCol OrElse oldVal.c < base Then Continue For
                    End If
                    If rcFlag = CESEnum_TabStyle.box_redRow Then
                        oldVal.r = oldVal.r + num
                    Else
                        oldVal.c = oldVal.c + num
                    End If
                    ' Collection indices are 1-based; the shifted entry goes back in at position i
                    ' so order is kept, and when it was the last item Add appends it instead.
                    m_cNewVal.Remove(i)
                    If i > m_cNewVal.Count Then
                        m_cNewVal.Add(oldVal)
                    Else
                        m_cNewVal.Add(oldVal, , i)
                    End If
                End If
            Next
        Catch ex As Exception
            ShowError(ex, "ESClient10 AddIn")
        End Try
    End Sub

    Public Sub CacheFormulaCell_show() Implements IOperator.CacheFormulaCell_show
        Dim v As Object
        Dim cell As Excel.Range
        Dim oldVal As xlNewVal
        Dim idx As Integer
        Dim sheet As Excel.Worksheet
        If m_cNewVal.Count = 0 Then Exit Sub
        idx = 0
        For Each v In m_cNewVal
            oldVal = CType(v, xlNewVal)
            idx += 1
            sheet = CType(m_oXl.ActiveWorkbook.Worksheets(oldVal.sheetId), Excel.Worksheet)
            cell = DirectCast(sheet.Cells(oldVal.r, oldVal.c), Excel.Range)
            If CStr(cell.Value2) <> CStr(oldVal.v) Then
                ' A cell showing TRUE/FALSE whose cached value is numeric with the same Boolean
                ' meaning is left as is.
                If (LCase(CStr(cell.Value2)) = "true" OrElse LCase(CStr(cell.Value2)) = "false") AndAlso IsNumeric(oldVal.v) AndAlso CBool(cell.Value2) = CBool(oldVal.v) Then
                    Continue For
                End If
                cell.Value2 = oldVal.v2
            End If
        Next
        ' The cache is emptied after the values are written back, so a second show does nothing.
        CacheFormulaCell_init()
    End Sub
    Public Function CellHasFormula(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer) As Boolean
        Dim cell As Excel.Range
        Dim sheet As Excel.Worksheet
        sheet = CType(m_oXl.ActiveWorkbook.Worksheets(sheetId), Excel.Worksheet)
        cell = DirectCast(sheet.Cells(r1, c1), Excel.Range)
        Return cell.HasFormula
    End Function
    Public Sub ClearRngDropDown(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal r2 As Integer, ByVal c1 As Integer, ByVal c2 As Integer)
        Try
            Dim r As Excel.Range
            Dim sh As Excel.Worksheet

            sh = CType(m_oXl.ActiveWorkbook.Worksheets(sheetId), Excel.Worksheet)
            r = sh.Range(sh.Cells(r1, c1), sh.Cells(r2, c2))
            r.Validation.Delete()
        Catch ex As Exception
        End Try
    End Sub
    Private Function isSingleCell_(ByRef rng As Excel.Range) As Boolean
        ' True when the range has the same row and column count as its first cell's merge area,
        ' e.g. B2:C3 when B2:C3 is merged.
        isSingleCell_ = rng.Rows.Count = DirectCast(rng.Cells(1, 1), Excel.Range).MergeArea.Rows.Count And _
        rng.Columns.Count = DirectCast(rng.Cells(1, 1), Excel.Range).MergeArea.Columns.Count
    End Function

End Class
