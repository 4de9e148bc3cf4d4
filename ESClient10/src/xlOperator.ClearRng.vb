' Clears cell contents, pictures and hyperlinks on worksheets of the active workbook in m_oXl, and
' reads cell values, named field ranges, hyperlinks and pictures back to a caller through
' IOperator. Sheets are addressed by their index in the active workbook, and ranges by 1-based row
' and column bounds. A picture or link is tied to a cell through the first cell of that cell's
' merge area, so a merged block is handled once. Shapes are scanned from the highest index down,
' and some routines collect them first and delete them afterwards. Results go back through ByRef
' parameters, either as comma-joined strings or as 2-D arrays with a count.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports System.IO
Imports Microsoft.Office

Partial Public Class xlOperator
    Inherits StandardOleMarshalObject
    Implements IOperator


    ''' <summary>
    ''' Clears the rectangle r1..r2, c1..c2 when clearVal is set, keeping formulas and optionally
    ''' removing pictures and resetting links. unlockRng acts whether or not clearVal is set.
    ''' picNames returns comma-joined entries, and valChanged reports whether any content was
    ''' cleared.
    ''' </summary>
    Public Sub ClearRngVal(sheetId As Integer, r1 As Integer, r2 As Integer, c1 As Integer, c2 As Integer, _
                           Optional unlockRng As Boolean = False, Optional isSingleCell As Boolean = False, Optional clearPic As Boolean = False, _
                           Optional ByRef picNames As String = "", Optional ByVal withLink As Boolean = False, Optional ByRef valChanged As Boolean = False, _
                           Optional clearVal As Boolean = False) Implements IOperator.ClearRngVal
        ' A non-positive start row or column returns at once, so nothing is cleared and nothing is
        ' unlocked.
        If r1 <= 0 Or c1 <= 0 Then Exit Sub
        Dim sh As Worksheet
        Dim rng As Range
        ' A missing end bound falls back to the start bound. For example, r1=3, c1=2, r2=0, c2=0
        ' targets the single cell B3.
        If r2 <= 0 Then r2 = r1
        If c2 <= 0 Then c2 = c1
        sh = m_oXl.ActiveWorkbook.Worksheets(sheetId)
        rng = sh.Range(sh.Cells(r1, c1), sh.Cells(r2, c2))
        If clearVal Then '清除值
            '先清除图片

            valChanged = False
            ' picNames is written only when the sheet has shapes; otherwise it keeps whatever
            ' value the caller passed.
            If clearPic Then
                '对sheetId区域中的所有图片全部清
                '清除,以sheetId的rng区域中有左上角在rng中的所有图片
                If sh.Shapes.Count > 0 Then
                    Dim picList As List(Of String)
                    Dim picNameStr As String
                    picNameStr = ""
                    ' ClearPics also blanks each matched picture's anchor cell and removes its
                    ' hyperlinks before the values are cleared below.
                    picList = ClearPics(sh, rng, False)
                    picNameStr = String.Join(",", picList.ToArray)
                    picNames = picNameStr
                End If

            End If

            '再清除值
            If isSingleCell Or isSingleCell_(rng) Then '选定单个单元格
                ' If isSingleCell is passed True but the range fails isSingleCell_, rng widens to
                ' the merge area of its first cell, so the whole merged block is cleared.
                If Not isSingleCell_(rng) Then '选定的范围是一个合并区域
                    rng = rng.Cells(1, 1).MergeArea
                End If
                ' In the single-cell path a formula cell is left untouched, and an empty cell
                ' leaves valChanged False.
                If Not rng.Cells(1, 1).HasFormula Then '没有有公式
                    '值不为空, 清除
                    If Microsoft.VisualBasic.Len(rng.Cells(1, 1).Value2) > 0 Then
                        rng.ClearContents()
                        If withLink Then
                            addLinkByCell(sh, rng.Cells(1, 1), "", "", False, False)
                        End If
                        valChanged = True
                    End If

                End If
            Else
                ' Multi-cell path: k becomes the number of formula cells found in rng.
                Dim k As Integer = 0
                ' During the formula lookup, runtime errors are skipped instead of raised.
                ' If the formula lookup fails or finds nothing, k stays 0 and the plain clear
                ' below runs.
                On Error Resume Next

                k = MyFindSpecialCellsNoEvent(rng, XlCellType.xlCellTypeFormulas).Count
                On Error GoTo 0
                ' With formulas present, the Formula array is read, every entry not starting with
                ' "=" is blanked, and the array is written back. Constants are cleared while
                ' formulas survive; for example, a 1x2 range holding "5" and "=A1" becomes "" and
                ' "=A1".
                If k > 0 Then
                    Dim arr As Object
                    arr = rng.Formula
                    '将arr中所有不以=开头的val都清除
                    Dim r As Integer
                    Dim c As Integer
                    Dim v As String
                    ' For a multi-cell range Formula gives a 1-based 2-D array, so both loops
                    ' start at 1.
                    For r = 1 To UBound(arr, 1)
                        For c = 1 To UBound(arr, 2)
                            v = arr(r, c)
                            If Not v.StartsWith("=") Then
                                arr(r, c) = ""
                            End If
                        Next
                    Next
                    rng.ClearContents()
                    rng.Formula = arr
                    valChanged = True

                    If withLink Then
                        ' Unlike the formula-free branch, the whole range is passed to
                        ' addLinkByCell in a single call.
                        addLinkByCell(sh, rng, "", "", False, False)
                    End If
                Else

                    ' With no formulas everything is cleared, and addLinkByRng then visits each
                    ' merge block's anchor.
                    rng.ClearContents()
                    If withLink Then
                        addLinkByRng(sh, rng, "", "")
                    End If
                    valChanged = True

                End If


            End If

            ' Runs after every clear using the defaulted bounds, not the merge area that rng may
            ' have widened to.
            SetStyleOfFillPromptCell(sheetId, r1, c1, r2, c2, False)

        End If

        ' rng here may be the widened merge area from the single-cell path.
        If unlockRng Then
            LockRng(rng, isSingleCell, False, EsXlUI.CESEnum_SetPromptStyleType.None)
        End If
    End Sub
    ''' <summary>
    ''' Visits every cell but acts only where the cell is the top-left of its merge area, so each
    ''' merged block reaches addLinkByCell once, with empty path and display.
    ''' </summary>
    Private Sub addLinkByRng(sh As Worksheet, rng As Range, path As String, display As String)
        Dim c As Range
        For Each c In rng
            If c.Row = c.MergeArea.Row AndAlso c.Column = c.MergeArea.Column Then
                addLinkByCell(sh, c.MergeArea.Cells(1, 1), "", "", False, False)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Single-cell-like ranges test their first cell. Other ranges return True when the formula
    ''' lookup returns a range, and otherwise keep the Boolean default False.
    ''' </summary>
    Private Function RngHasFormula(ByVal rng As Range) As Boolean
        If isSingleCell_(rng) Then
            'rng像一个单个的单元格，从第一个单元格检查
            RngHasFormula = rng.Cells(1, 1).HasFormula
        Else
            '范围是一个几连通的连续多个单元格
            'rng的所有单元格中有公式吗

            Dim rngSp As Range
            rngSp = MyFindSpecialCellsNoEvent(rng, XlCellType.xlCellTypeFormulas)
            If Not rngSp Is Nothing Then
                RngHasFormula = True
            End If
        End If
    End Function
    ''' <summary>
    ''' Calls DelLinkOnCell once per merge area in the selection, and only when the block's anchor
    ''' cell has a value, so links on empty anchors stay. Unlike ClearRngVal, r2 and c2 are used as
    ''' given.
    ''' </summary>
    Public Sub deleteLinks(sheetId As Integer, r1 As Integer, r2 As Integer, c1 As Integer, c2 As Integer) Implements IOperator.deleteLinks
        '删除超链接

        Dim sh As Worksheet
        Dim rngSelected As Range, rngMergeArea As Range

        sh = m_oXl.ActiveWorkbook.Worksheets(sheetId)
        rngSelected = sh.Range(sh.Cells(r1, c1), sh.Cells(r2, c2))

        rngMergeArea = Nothing
        For Each cell As Range In rngSelected
            rngMergeArea = cell.MergeArea.Cells(1, 1)
            If Not String.IsNullOrEmpty(rngMergeArea.Value2) Then
                ' Every member cell of a merged block is visited, so this test keeps only the
                ' visit to its top-left cell.
                If cell.Row = rngMergeArea.Row AndAlso cell.Column = rngMergeArea.Column Then
                    '这个单元格是合并区域的第一个单元格, 只有对其遍历才能操作到整个合并区域
                    DelLinkOnCell(cell.MergeArea)
                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' Finds pictures and linked pictures whose anchor cell lies inside rng, blanks that anchor and
    ''' its hyperlinks, records each as "name:row:column", and deletes the pictures after the scan.
    ''' </summary>
    Private Function ClearPics(sh As Worksheet, rng As Range, Optional ByRef clearMergeCell As Boolean = False) As List(Of String)
        '删除rng内左上角单元格在rng中的所有图片
        Dim picNames As New List(Of String)
        If sh.Shapes.Count = 0 Then Return picNames

        Dim picMatch As Microsoft.Office.Interop.Excel.Shape, topLeftCell As Microsoft.Office.Interop.Excel.Range

        Dim picList As New List(Of Microsoft.Office.Interop.Excel.Shape)
        Dim i As Integer
        Dim j As Integer


        For i = sh.Shapes.Count To 1 Step -1
            picMatch = sh.Shapes.Item(i)

            If picMatch.Type = MsoShapeType.msoPicture Or picMatch.Type = MsoShapeType.msoLinkedPicture Then
                ' Visible pictures, or any picture when clearMergeCell is True, are anchored at
                ' the first cell of the merge area holding their top-left cell. Other hidden
                ' pictures use the raw top-left cell.
                If picMatch.Visible OrElse clearMergeCell Then '仅当图片可见时，才获取其所在的单元格
                    topLeftCell = picMatch.TopLeftCell.MergeArea.Cells(1, 1)
                Else '对于隐藏的图片，直接获取图片所在的左上单元格
                    topLeftCell = picMatch.TopLeftCell
                End If

                '检查图片的左上角单元格是否在rng中
                '如果clearMergeCell=True, 则检查topLeftCell的合并单元格区域的第一个单元格（所有在删除范围内的单元格）
                Dim t1 As Integer
                ' t1 holds the row bounds and the lower column bound, and the upper column bound
                ' is tested next. For rng B2:D5 (rows 2..5, columns 2..4), an anchor at C6 fails
                ' because 6 > 5, so t1 = 0.
                If topLeftCell.Row >= rng.Row And topLeftCell.Column >= rng.Column _
                AndAlso topLeftCell.Row <= rng.Row + rng.Rows.Count - 1 Then
                    t1 = 1
                Else
                    t1 = 0
                End If
                If t1 And topLeftCell.Column <= rng.Column + rng.Columns.Count - 1 Then
                    '暂时不删除图片，而是添加到集合，最后循环叠加删掉。因为若在一个循环中删除图片，后边的图片名称会自动变化，
                    '会导致找不到图片
                    picList.Add(picMatch)
                    ' An anchor at B4 for a shape named "Picture 3" yields the entry "Picture
                    ' 3:4:2".
                    picNames.Add(picMatch.Name & ":" & topLeftCell.Row & ":" & topLeftCell.Column)
                    topLeftCell.Value2 = "" '将图片所在的左上角单元格清除
                    '如果图片的左上角单元格是一个超链接，则删除超链接
                    topLeftCell.Hyperlinks.Delete()
                End If
            End If
        Next

        ' Deletion runs only after the scan has finished, walking the collected list from its end.
        If picList.Count > 0 Then
            For j = picList.Count - 1 To 0 Step -1
                picList(j).Delete()
            Next
        End If

        Return picNames
    End Function
    ''' <summary>
    ''' With sheetId 0, the active sheet and active cell replace the sheet and the r, c arguments.
    ''' Only pictures whose name equals Name and whose merge-area anchor sits at (r, c) are removed;
    ''' the anchor is blanked, and a locked picture is unlocked before deletion.
    ''' </summary>
    Public Sub deletePic(Name As String, Optional sheetId As Integer = 0, Optional r As Integer = 0, Optional c As Integer = 0) Implements IOperator.deletePic
        '删除指定单元格上的图片
        If Len(Name) = 0 Then Exit Sub
        Dim picMatch As Microsoft.Office.Interop.Excel.Shape
        Dim sh As Worksheet = Nothing
        If sheetId = 0 Then
            sh = m_oXl.ActiveSheet
            r = m_oXl.ActiveCell.Row
            c = m_oXl.ActiveCell.Column
        Else
            sh = m_oXl.ActiveWorkbook.Worksheets(sheetId)
        End If

        If sh.Shapes.Count = 0 Then Exit Sub
        Dim i As Integer
        For i = sh.Shapes.Count To 1 Step -1
            picMatch = sh.Shapes.Item(i)
            If picMatch.Type = MsoShapeType.msoPicture Or picMatch.Type = MsoShapeType.msoLinkedPicture Then
                If picMatch.Name = Name AndAlso (picMatch.TopLeftCell.MergeArea.Cells(1, 1).Row = r And picMatch.TopLeftCell.MergeArea.Cells(1, 1).Column = c) Then
                    '仅删除指定位置的图片
                    picMatch.TopLeftCell.MergeArea.Cells(1, 1).Value2 = ""
                    If picMatch.Locked Then
                        picMatch.Locked = False
                    End If
                    picMatch.Delete()
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Across every sheet, deletes a picture when its anchor cell's text, split on "_", ends with
    ''' the picture's name. Anchor text "img_Picture 2" with shape "Picture 2" is deleted. Empty
    ''' anchor text keeps the picture.
    ''' </summary>
    Public Sub deletePics() Implements IOperator.deletePics
        '删除当前工作簿下所有图片
        Dim picMatch As Microsoft.Office.Interop.Excel.Shape, vDesc As String, arrDesc() As String, p As Integer
        Dim isPic As Boolean, sh As Worksheet

        For Each sh In m_oXl.ActiveWorkbook.Worksheets
            If sh.Shapes.Count > 0 Then
                For i As Integer = sh.Shapes.Count To 1 Step -1
                    picMatch = sh.Shapes.Item(i)
                    isPic = picMatch.Type = MsoShapeType.msoPicture OrElse picMatch.Type = MsoShapeType.msoLinkedPicture
                    If Not isPic Then
                        Continue For
                    End If
                    vDesc = picMatch.TopLeftCell.MergeArea.Cells(1, 1).Value2

                    If vDesc = "" Then
                        '对于图片的备注信息为空
                    Else
                        ' Text without "_" is skipped if it contains "Picture"; otherwise it
                        ' splits into one element that is compared whole against the name.
                        If vDesc.IndexOf("_") = -1 Then
                            If vDesc.IndexOf("Picture") <> -1 Then
                                Continue For
                            End If
                        End If

                        arrDesc = Split(vDesc, "_") '对于图片的备注信息非空,若备注信息和图片名称一致,则删除
                        p = UBound(arrDesc) '图片名称
                        If arrDesc(p) = picMatch.Name Then
                            picMatch.Delete()
                        End If
                    End If

                Next
            End If
        Next

    End Sub
    ''' <summary>
    ''' Returns the raw Value2 and puts the cell's displayed Text into txt.
    ''' </summary>
    Public Function GetCellVal(sheetId As Integer, r1 As Integer, c1 As Integer, Optional ByRef txt As String = "") As Object Implements IOperator.GetCellVal
        Dim sh As Worksheet, rng As Range
        sh = m_oXl.ActiveWorkbook.Worksheets(sheetId)
        rng = sh.Cells(r1, c1)
        txt = rng.Text
        GetCellVal = rng.Value2
    End Function
    ''' <summary>
    ''' Scans sheet-level names ending in "!_ES" plus a flag character and a number. Flag T adds
    ''' "number:sheetIndex" to dtSheet, and flag F adds "number:address" without "$" to fldRng.
    ''' Always returns True.
    ''' </summary>
    Public Function GetDtRng(ByRef dtSheet As String, ByRef fldRng As String) As Boolean Implements IOperator.GetDtRng
        '获取每个sheet中的字段列表区域
        '调用前初始化
        dtSheet = ""
        fldRng = ""

        Dim nam As Names, rng As Range
        Dim iPos As Integer, strName As String, RefersTo As String
        Dim strFld As String, sFlg As String
        Dim strRng As String, strSheet As String
        Dim EsFlg As String

        strSheet = ""
        strRng = ""

        Dim sh As Worksheet
        For Each sh In m_oXl.ActiveWorkbook.Worksheets

            nam = sh.Names
            For Each c As Name In nam
                strName = c.Name
                RefersTo = c.RefersTo
                If Len(RefersTo) > 5 And Microsoft.VisualBasic.Right(RefersTo, 5) = "#REF!" Then
                    '删除了名称中refersto的单元格或行, 则跳过。2013.04.17
                Else
                    ' iPos points at "!", so the flag sits at iPos+4 and the number starts at
                    ' iPos+5. For "Sheet1!_EST12", iPos=7, the flag is "T" and EsFlg is "12".
                    iPos = InStrRev(strName, "!_ES") '定位到_ES out
                    If iPos = 0 Or iPos + 3 >= Len(strName) Then Continue For
                    EsFlg = Mid(strName, iPos + 5)
                    ' Names whose suffix is not numeric are ignored.
                    If Not IsNumeric(EsFlg) Then Continue For

                    sFlg = Mid(strName, iPos + 4, 1) '标记flg
                    Dim shRange As Worksheet
                    shRange = sh
                    '返回命名和所在的sheet : 可能该sheet预设名相不一致，从#refer！中取
                    If RefersTo.StartsWith("=" & sh.Name & "!") OrElse RefersTo.StartsWith("='" & sh.Name & "'!") Then
                    Else
                        For Each shF As Worksheet In m_oXl.ActiveWorkbook.Worksheets
                            If RefersTo.StartsWith("=" & shF.Name & "!") OrElse RefersTo.StartsWith("='" & shF.Name & "'!") Then
                                '可能该sheet预设名相不一致，从#refer！中取
                                shRange = shF
                                Exit For
                            End If
                        Next
                    End If


                    If sFlg = "T" Then
                        strSheet &= "," & EsFlg & ":" & shRange.Index

                    ElseIf sFlg = "F" Then
                        ' Dropping the leading "=" leaves a "Sheet!A1:B2"-style text that Range
                        ' can resolve.
                        strFld = Microsoft.VisualBasic.Right(RefersTo, Len(RefersTo) - 1)
                        rng = shRange.Range(strFld)
                        strRng &= ("," & EsFlg & ":" & Replace(rng.Address(), "$", ""))
                    End If

                End If
            Next
        Next

        ' Each list is built with a leading comma that Mid(...,2) drops. With no matches, both
        ' outputs stay empty.
        If Len(strSheet) > 1 Then
            dtSheet = Microsoft.VisualBasic.Mid(strSheet, 2)
        End If


        If Len(strRng) > 1 Then
            fldRng = Microsoft.VisualBasic.Mid(strRng, 2)
        End If

        GetDtRng = True

    End Function
    ''' <summary>
    ''' Fills a 5-row array with one column per range-type hyperlink: 0 sheet index, 1
    ''' "index:address" of the link's merge area, 2 row, 3 column, 4 display text. num is the number
    ''' of filled columns.
    ''' </summary>
    Public Sub GetLinks(ByRef arrLink As Object(,), ByRef num As Integer) Implements IOperator.GetLinks
        '获取连接
        Dim i As Integer, linkNode As Hyperlink, path As String, nodes As Hyperlinks
        Dim rngTmp As Range
        ' Any exception ends the scan and is discarded, leaving num unassigned.
        Try
            i = 0
            For Each sh As Worksheet In m_oXl.ActiveWorkbook.Worksheets
                nodes = sh.Hyperlinks
                If nodes.Count > 0 Then
                    ' The array grows by the sheet's whole link count before the type filter, so
                    ' it may have more columns than num. An array that is already large enough is
                    ' not resized.
                    If Not IsArray(arrLink) Then
                        ReDim Preserve arrLink(4, i + nodes.Count - 1)
                    ElseIf i + nodes.Count - 1 > UBound(arrLink, 2) Then
                        ReDim Preserve arrLink(4, i + nodes.Count - 1)
                    End If
                    For Each linkNode In nodes
                        If linkNode.Type = MsoHyperlinkType.msoHyperlinkRange Then
                            '只检查区域类型的超链接
                            path = linkNode.Address
                            arrLink(0, i) = sh.Index
                            rngTmp = linkNode.Range.Cells(1, 1).MergeArea
                            arrLink(1, i) = sh.Index & ":" & Replace(rngTmp.Address(), "$", "")
                            arrLink(2, i) = rngTmp.Row
                            arrLink(3, i) = rngTmp.Column
                            rngTmp = Nothing
                            arrLink(4, i) = linkNode.TextToDisplay
                            i = i + 1
                        End If
                    Next
                End If
            Next
            num = i
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Renders each picture, linked picture or OLE control through the clipboard, saves it as
    ''' "pic_sheet_row_col.bmp" under path, and records one column per picture in arrPic. The
    ''' file-name-to-shape map then goes to GetFilesInXlsxFile.
    ''' </summary>
    Public Sub getTmpPics(path As String, ByRef arrPic As Object(,), ByRef num As Integer) Implements IOperator.getTmpPics
        Dim pic As Image
        Dim picDic As New Dictionary(Of String, String)
        Dim picCount As Integer = -1
        Dim exist As Boolean
        For Each sh As Worksheet In m_oXl.ActiveWorkbook.Worksheets
            Dim shapeList As Microsoft.Office.Interop.Excel.Shapes = sh.Shapes
            If shapeList.Count <= 0 Then
                Continue For
            End If
            For Each shp As Microsoft.Office.Interop.Excel.Shape In shapeList
                exist = shp.Type = MsoShapeType.msoPicture OrElse shp.Type = MsoShapeType.msoLinkedPicture _
                   OrElse shp.Type = MsoShapeType.msoOLEControlObject
                If Not exist Then
                    Continue For
                End If
                '复制
                If shp.Type = MsoShapeType.msoOLEControlObject Then
                    ' OLE controls are copied in picture format and the others as bitmaps; either
                    ' way the clipboard's contents are replaced.
                    shp.CopyPicture(XlPictureAppearance.xlScreen, XlCopyPictureFormat.xlPicture)
                Else
                    shp.CopyPicture(XlPictureAppearance.xlScreen, XlCopyPictureFormat.xlBitmap)
                End If
                '粘贴
                pic = Clipboard.GetImage
                ' When the clipboard yields no image, the shape is skipped and nothing is
                ' recorded.
                If pic Is Nothing Then
                    Continue For
                End If
                Dim tl As Microsoft.Office.Interop.Excel.Range = shp.TopLeftCell.Cells(1, 1).MergeArea.Cells(1, 1)
                Dim fileName, picPath As String
                fileName = "pic_" & sh.Index & "_" & tl.Row & "_" & tl.Column & ".bmp"

                ' The file name is keyed by sheet and anchor cell, so only the first shape per
                ' anchor is saved and later ones are discarded.
                If picDic.ContainsKey(fileName) Then
                    pic.Dispose()
                    Continue For
                Else
                    picDic.Add(fileName, shp.Name)
                End If
                tl = Nothing
                picCount = picCount + 1
                ' Rows of arrPic: 0 sheet index, 1 row, 2 column, 3 left, 4 top, 5 height, 6
                ' width, 7 shape name.
                ReDim Preserve arrPic(7, picCount)
                arrPic(0, picCount) = sh.Index
                Dim rngMerge As Microsoft.Office.Interop.Excel.Range = shp.TopLeftCell.Cells(1, 1).MergeArea.Cells(1, 1)
                arrPic(1, picCount) = rngMerge.Row
                arrPic(2, picCount) = rngMerge.Column
                picPath = path & "\" & fileName
                rngMerge = Nothing
                pic.Save(picPath)
                pic.Dispose()
                arrPic(3, picCount) = shp.Left
                arrPic(4, picCount) = shp.Top
                arrPic(6, picCount) = shp.Width
                arrPic(5, picCount) = shp.Height
                arrPic(7, picCount) = shp.Name
            Next

        Next
        If picDic.Count > 0 Then
            GetFilesInXlsxFile(picDic, path)
        End If
        ' num is the last filled column index, one less than the count, or -1 when nothing was
        ' saved.
        num = picCount

    End Sub

End Class
