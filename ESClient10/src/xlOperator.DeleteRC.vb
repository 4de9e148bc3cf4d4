' Deletes rows or columns from a table on an Excel worksheet without ever deleting the table's
' first or last row (or column), and also reads per-character fonts, row and column sizes, shape
' data and window display settings. DeleteRC drives the deletion. DelRC_getDelRng_ turns the
' request into an inner range to delete and flags for the boundary rows. DelRC_clearRng_ empties
' those boundary rows and removes pictures and prefixed form controls whose names sit in their
' cells, and copyRowToClearRow refills a cleared boundary row from a neighbour that lies inside
' the range about to be deleted. DelRC_delRng_ then deletes the inner range and re-applies the
' formulas it saved. GetShapeObject reads the table that GetShapeXml clears and hands to
' ExcelAddin, so it only sees what the last GetShapeXml call left there.
Option Strict Off
Option Explicit On
Imports System.Xml
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports ESBasic
Imports CodeSoftDb
Imports ESBasic.ObjectManagement
Imports ESBasic.Security
Imports ESBasic.Zip
Imports ESBasic.Helpers
Imports ESBasic.Win32
Imports ESCore
Imports Common
Imports ESBasic.Resources
Imports System.Reflection

Partial Public Class xlOperator

    Inherits System.Runtime.InteropServices.StandardOleMarshalObject

    Implements IOperator
#Region "表格用到的函数"
#Region "删除行列"
    ''' <summary>
    ''' Pure arithmetic, no sheet access. Example: top 5, bottom 10, delete rows 5-6 gives: clear
    ''' row 5, copy row 7 into it, delete rows 6-7, num stays 2. The net effect is that two rows
    ''' disappear and the boundary row survives.
    ''' </summary>
    Private Sub DelRC_getDelRng_(ByVal baseRc As Integer, ByRef num As Integer, ByVal topRC As Integer, ByVal bottomRC As Integer, ByRef clearFstRow As Boolean, ByRef clearLstRow As Boolean, ByRef RCForCopytoFstRow As Integer, ByRef bHasDelRC As Boolean, ByRef delRngRC1 As Integer, ByRef delRngRC2 As Integer, ByRef RCForCopytoLstRow As Integer)
        '根据要删除的起始行列号及要删除的行列数，得到实际要删除的行列的起始行列号
        delRngRC1 = baseRc ''要删除的第一行
        ' The range is inclusive, so num rows starting at baseRc end at baseRc+num-1.
        delRngRC2 = baseRc + num - 1 ''要删除的最后一行
        RCForCopytoFstRow = 0
        RCForCopytoLstRow = 0

        If delRngRC1 = topRC Then
            clearFstRow = True ''要删除第一行时，由于第一行不能直接删除，故需要先清空第一行数据，然后删除第二行
            delRngRC1 = delRngRC1 + 1
            If delRngRC2 < bottomRC Then
                delRngRC2 = delRngRC2 + 1
                RCForCopytoFstRow = delRngRC2 ''要删除的最后一行还有下一行时，且不是最后一行，记下下一行的行号
            End If
        Else
            clearFstRow = False
        End If

        ' Example: top 5, bottom 10, delete rows 9-10 gives: clear row 10, copy row 8 into it,
        ' delete rows 8-9.
        If (delRngRC2 >= bottomRC) Then '''要删除的行包含原表最后一行
            clearLstRow = True
            delRngRC2 = bottomRC - 1 ''不能删除最后一行，故实际删除的行只到最后第二行
            If delRngRC1 > topRC + 1 Then
                delRngRC1 = delRngRC1 - 1
                RCForCopytoLstRow = delRngRC1 ''要删除的第一行前面还有行时，记下它的行号
            End If
        Else
            clearLstRow = False
        End If

        ' The step above always leaves delRngRC2 at most bottomRC-1, so this branch is taken only
        ' when baseRc is smaller than topRC.
        If (delRngRC1 < topRC + 1 And delRngRC2 <= bottomRC - 1) Then
            ''删除的行包含第一行和最后一行时，前面while处理已将行数置为2，此处不应出现，否则表明拷贝模版有问题。
            bHasDelRC = False
            num = 0
        ElseIf delRngRC1 > delRngRC2 Then
            '''经前前面处理已判定不能删除的行
            bHasDelRC = False
            ' Example: top 5, bottom 6, delete both rows gives delRngRC1 6 and delRngRC2 5, so
            ' both rows are only cleared and nothing is deleted.
            num = 0
        ElseIf bottomRC - topRC + 1 - (delRngRC2 - delRngRC1 + 1) < 2 Then
            bHasDelRC = False
            num = 0
        Else
            bHasDelRC = True
            ' num is ByRef, so the caller gets back the count actually deleted, or 0.
            num = delRngRC2 - delRngRC1 + 1
        End If
    End Sub
    ''删除行列时清空行列中的单元格数据
    Private Sub DelRC_clearRng_(ByVal rcFlag As CESEnum_TabStyle, ByRef sh As Microsoft.Office.Interop.Excel.Worksheet, ByVal rc1 As Integer, ByVal rc2 As Integer, ByVal startRC As Integer, Optional ByVal clearVal As Boolean = True)
        ' Taken once before any shape is deleted below.
        Dim hasSh As Boolean = (sh.Shapes.Count > 0)
        Dim rng As Microsoft.Office.Interop.Excel.Range
        Dim clsRng As Microsoft.Office.Interop.Excel.Range
        Dim stShape As Microsoft.Office.Interop.Excel.Shape
        Dim shName As String
        Dim shType As Microsoft.Office.Core.MsoShapeType
        Dim c1, c2 As Integer
        If rcFlag = CESEnum_TabStyle.Row Then
            ' Cells run from the later of startRC and the used range's first column to its last
            ' column. Example: used columns 2-9 with startRC 4 gives 4-9, and with startRC 0 gives
            ' 2-9.
            c1 = IIf(startRC >= sh.UsedRange.Column, startRC, sh.UsedRange.Column)
            c2 = sh.UsedRange.Column + sh.UsedRange.Columns.Count - 1
            clsRng = sh.Range(sh.Cells(rc1, c1), sh.Cells(rc2, c2))
        Else
            c1 = IIf(startRC >= sh.UsedRange.Row, startRC, sh.UsedRange.Row)
            c2 = sh.UsedRange.Row + sh.UsedRange.Rows.Count - 1
            clsRng = sh.Range(sh.Cells(c1, rc1), sh.Cells(c2, rc2))
        End If
        For Each rng In clsRng.Cells
            ' Only the top-left cell of a merged area (or a lone cell) is handled. Formula cells
            ' are skipped entirely: no shape removal and no clearing.
            If rng.Row = rng.MergeArea.Row And rng.Column = rng.MergeArea.Column Then
                If Not rng.HasFormula Then
                    If hasSh Then
                        If Not IsError(rng.Cells(1, 1).Value) Then
                            ' The cell's text is treated as the name of a shape on the sheet.
                            shName = rng.Cells(1, 1).Value
                            For Each stShape In sh.Shapes
                                If stShape.Name = shName Then
                                    ' Only pictures, linked pictures and form controls whose names
                                    ' start with cstControlPrekey qualify; any other same-named
                                    ' shape is skipped.
                                    If stShape.Type = Microsoft.Office.Core.MsoShapeType.msoPicture OrElse _
                                    stShape.Type = Microsoft.Office.Core.MsoShapeType.msoLinkedPicture Then
                                    ElseIf stShape.Type = Microsoft.Office.Core.MsoShapeType.msoFormControl AndAlso stShape.Name.StartsWith(cstControlPrekey) Then

                                    Else
                                        Continue For
                                    End If
                                    ' A matching shape is removed only when its top-left cell's
                                    ' merge area starts at this cell, so a same-named shape
                                    ' anchored elsewhere is kept.
                                    If stShape.TopLeftCell.MergeArea.Cells(1, 1).Row = rng.Row And stShape.TopLeftCell.MergeArea.Cells(1, 1).Column = rng.Column Then
                                        rng.Cells(1, 1).value = ""
                                        shType = stShape.Type

                                        stShape.Delete()
                                        ' After a picture the scan stops; after a form control it
                                        ' goes on through the remaining shapes.
                                        If shType <> Microsoft.Office.Core.MsoShapeType.msoFormControl Then
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If
                    ' With clearVal False, as DelRC_delRng_ passes it, only the named shapes are
                    ' removed and the values stay.
                    If clearVal Then
                        If rng.MergeCells IsNot Nothing AndAlso rng.MergeCells Then
                            rng.MergeArea.ClearContents()
                        Else
                            rng.ClearContents()
                        End If
                    End If
                End If
            End If
        Next
    End Sub
    ''将要删除位置的前一行或后一行（当第一行数据删 除时，将第二行的数据拷到第一行；否则将后一行拷到前一行）拷到要删除的行。
    ''本拷贝按行进行，粘贴时先选中整行粘贴，然后逐个单元格将边框拷一遍。
    Private Sub copyRowToClearRow(ByVal rcFlag As CESEnum_TabStyle, ByVal sh As Microsoft.Office.Interop.Excel.Worksheet, ByVal copyTo As Integer, ByVal copyFrom As Integer)

        If rcFlag = CESEnum_TabStyle.Row Then
            ' Range.Copy with a destination carries values, formulas and formats of the whole row
            ' or column.
            sh.Rows(copyFrom).copy(sh.Rows(copyTo)) ''值和边框
        Else
            sh.Columns(copyFrom).copy(sh.Columns(copyTo)) ''值和边框
        End If

        If rcFlag = CESEnum_TabStyle.Row Then
            Dim trgRng As Microsoft.Office.Interop.Excel.Range
            ' Row mode only: the bottom border of each used cell is re-applied when it differs.
            ' The index is relative to UsedRange; for example, a used range starting at row 3 with
            ' copyFrom 8 gives Rows(6). Columns get no such pass.
            For Each srcRng As Microsoft.Office.Interop.Excel.Range In sh.UsedRange.Rows(copyFrom - sh.UsedRange.Row + 1).Cells ''对行或列内的每个单元格
                trgRng = sh.Cells(copyTo, srcRng.Column)
                If trgRng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle <> srcRng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle Then
                    trgRng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = srcRng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle
                    trgRng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).ColorIndex = srcRng.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).ColorIndex
                End If
            Next
        End If

        ' The copy also carried the source cells' shape names into copyTo, so the pictures they
        ' name are moved next.
        DelRC_movePicture_(rcFlag, sh, copyTo, copyFrom)
    End Sub
    '''将要删除位置的前一行或后一行（当第一行数据删 除时，将第二行的数据拷到第一行；否则将后一行拷到前一行）拷到要删除的行后，将相应行或列的图片位置坐标调整到删除行或列下面。
    Private Sub DelRC_movePicture_(ByVal rcFlag As CESEnum_TabStyle, ByVal sh As Microsoft.Office.Interop.Excel.Worksheet, ByVal copyTo As Integer, ByVal copyFrom As Integer)
        If sh.Shapes.Count = 0 Then Exit Sub
        ' +1 when copying downward (the last-row case), -1 when copying upward into the first row.
        Dim flag As Integer = IIf(copyTo > copyFrom, 1, -1)

        Dim st As Integer
        Dim en As Integer
        If rcFlag = CESEnum_TabStyle.Row Then
            st = sh.UsedRange.Column
            en = st + sh.UsedRange.Columns.Count - 1
        Else
            st = sh.UsedRange.Row
            en = st + sh.UsedRange.Rows.Count - 1
        End If
        Dim clsRng As Microsoft.Office.Interop.Excel.Range
        If rcFlag = CESEnum_TabStyle.Row Then
            ' Only the source row or column, over the used span, is scanned for picture names.
            clsRng = sh.Range(sh.Cells(copyFrom, st), sh.Cells(copyFrom, en))
        Else
            clsRng = sh.Range(sh.Cells(st, copyFrom), sh.Cells(en, copyFrom))
        End If
        Dim shName As String
        Dim stShape As Microsoft.Office.Interop.Excel.Shape
        Dim rng As Microsoft.Office.Interop.Excel.Range
        For Each rng In clsRng.Cells
            If rng.Row = rng.MergeArea.Row And rng.Column = rng.MergeArea.Column Then
                If Not rng.HasFormula Then
                    If Not IsError(rng.Cells(1, 1).Value) Then
                        shName = rng.Cells(1, 1).Value
                        For Each stShape In sh.Shapes
                            If stShape.Name = shName Then
                                If stShape.Type = Microsoft.Office.Core.MsoShapeType.msoPicture OrElse _
                                         stShape.Type = Microsoft.Office.Core.MsoShapeType.msoLinkedPicture Then
                                    If stShape.TopLeftCell.MergeArea.Cells(1, 1).Row = rng.Cells(1, 1).Row AndAlso stShape.TopLeftCell.MergeArea.Cells(1, 1).Column = rng.Cells(1, 1).Column Then
                                        If rcFlag = CESEnum_TabStyle.Row Then
                                            ' The shift is the combined height from copyTo to
                                            ' copyFrom+flag, signed by flag. Example first-row
                                            ' case: copyTo 5, copyFrom 7, flag -1 moves the
                                            ' picture up by the height of rows 5:6, onto row 5.
                                            ' CInt rounds the height to whole points.
                                            stShape.IncrementTop(CInt(sh.Rows(copyTo & ":" & (copyFrom + flag), Type.Missing).Height) * flag)
                                        Else
                                            stShape.IncrementLeft(CInt(sh.Range(sh.Columns(copyTo), sh.Columns(copyFrom + flag)).Width) * flag)
                                        End If

                                        ' copyFrom always lies inside the range DelRC_delRng_ will
                                        ' delete. Clearing the name here keeps that method's shape
                                        ' cleanup from deleting the picture just moved; the copied
                                        ' name in copyTo still refers to it.
                                        If rng.MergeCells Then
                                            rng.MergeArea.ClearContents()
                                        Else
                                            rng.ClearContents()
                                        End If
                                        ' At most one picture is moved per cell.
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        Next
    End Sub
    '删除行列
    Public Function DeleteRC(ByVal rcFlag As CESEnum_TabStyle, ByVal shIdx As Integer, ByVal baseRc As Integer, ByRef num As Integer, ByVal topRC As Integer, ByVal bottomRC As Integer, ByVal StartRC As Integer, Optional ByRef bclearFstRow As Boolean = False, Optional ByRef bclearLstRow As Boolean = False, Optional ByRef RCForCopytoFstRow As Integer = 0, Optional ByRef RCForCopytoLstRow As Integer = 0) As Boolean

        Dim bHasDelRng As Boolean
        Dim delRngRC1 As Integer
        Dim delRngRC2 As Integer
        ' Absolute address, so the original cell can be selected again after the rows have
        ' shifted.
        Dim r As String = Me.ActiveCell.Address(1, 1)

        DelRC_getDelRng_(baseRc, num, topRC, bottomRC, bclearFstRow, bclearLstRow, RCForCopytoFstRow, bHasDelRng, delRngRC1, delRngRC2, RCForCopytoLstRow) ''将输入的删除的行列更改为四个，一个要删除的行列数区域，两个要清空的行或列（可能为0），一个要拷贝的行或列（可能为0）
        Dim sh As Microsoft.Office.Interop.Excel.Worksheet = Me.ActiveWorkbook.Worksheets(shIdx)

        ' Each boundary row is cleared before the copy refills it. Both steps run before the
        ' deletion because the copy source lies inside the range to be deleted.
        If bclearFstRow = True Then DelRC_clearRng_(rcFlag, sh, topRC, topRC, StartRC)

        If bclearFstRow And RCForCopytoFstRow > 0 Then '如果要清空第一行，先拷贝
            copyRowToClearRow(rcFlag, sh, topRC, RCForCopytoFstRow)
        End If

        If bclearLstRow = True Then
            DelRC_clearRng_(rcFlag, sh, bottomRC, bottomRC, StartRC)
            If RCForCopytoLstRow > 0 Then '如果要清空最后一行，先拷贝
                copyRowToClearRow(rcFlag, sh, bottomRC, RCForCopytoLstRow)
            End If
        End If

        ' With nothing to delete the result is True and the selection is not restored.
        If Not bHasDelRng Then
            Return True
        ElseIf DelRC_delRng_(rcFlag, sh, delRngRC1, delRngRC2, bottomRC, StartRC) Then
            Try
                ' Restoring the selection goes through m_oXl.ActiveSheet rather than sh, and any
                ' error from it is swallowed.
                TryCast(m_oXl.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet).Range(r).Select()
            Catch ex As Exception

            End Try
            Return True
        End If
        Return False
    End Function
    ''删除指定的行或列
    Private Function DelRC_delRng_(ByVal rcFlag As CESEnum_TabStyle, ByVal sh As Microsoft.Office.Interop.Excel.Worksheet, ByVal delRngRC1 As Integer, ByVal delRngRC2 As Integer, ByVal maxRC As Integer, ByVal startRC As Integer) As Boolean
        Dim rng As Microsoft.Office.Interop.Excel.Range
        Dim c1, c2 As Integer
        If rcFlag = CESEnum_TabStyle.Row Then
            c1 = IIf(startRC >= sh.UsedRange.Column, startRC, sh.UsedRange.Column)
            c2 = sh.UsedRange.Column + sh.UsedRange.Columns.Count - 1
        ElseIf rcFlag = CESEnum_TabStyle.Col Then
            c1 = IIf(startRC >= sh.UsedRange.Row, startRC, sh.UsedRange.Row)
            c2 = sh.UsedRange.Row + sh.UsedRange.Rows.Count - 1
        End If

        ' Rows of fml are: 0 = cross index, 1 = R1C1 formula, 2 = array flag. idx starts at -1, so
        ' idx+1 entries are used.
        Dim fml(2, c2 - c1 + 1) As Object
        Dim idx As Integer = -1
        Dim r As Integer
        Dim bArr As Boolean
        Dim fmlStr As String
        ' Only formulas in the first row or column of the range are saved.
        For iEnum As Integer = c1 To c2
            If rcFlag = CESEnum_TabStyle.Row Then
                rng = sh.Cells(delRngRC1, iEnum)
            Else
                rng = sh.Cells(iEnum, delRngRC1)
            End If
            If rng.HasFormula Then
                idx = idx + 1
                fml(0, idx) = iEnum
                fml(1, idx) = rng.FormulaR1C1
                fml(2, idx) = rng.HasArray
            End If
        Next
        ' startRC 0 widens the scan to the whole used span. clearVal False only removes the shapes
        ' named by the cells, since the values go with the deleted rows anyway.
        DelRC_clearRng_(rcFlag, sh, delRngRC1, delRngRC2, 0, False)
        Dim clsRng As Microsoft.Office.Interop.Excel.Range
        If rcFlag = CESEnum_TabStyle.Row Then
            clsRng = sh.Rows(delRngRC1 & ":" & delRngRC2, Type.Missing)
        Else
            clsRng = sh.Range(sh.Columns(delRngRC1, Type.Missing), sh.Columns(delRngRC2, Type.Missing))
        End If

        clsRng.Delete(Type.Missing)
        DelRC_delRng_ = True
        ' After deleting count rows, the table ends at maxRC-count, and the loop below is clamped
        ' to it. Example: maxRC 10, delete 8-9 gives 9 > 8, so only row 8 (old row 10) is
        ' revisited. Deleting 6-7 keeps 6-7 (old 8-9).
        If delRngRC2 > maxRC - (delRngRC2 - delRngRC1 + 1) Then
            delRngRC2 = maxRC - (delRngRC2 - delRngRC1 + 1)
        End If
        For m As Integer = 0 To idx
            r = fml(0, m)
            fmlStr = fml(1, m)
            bArr = fml(2, m)
            ' The rows that moved into the deleted positions get the saved formula back in R1C1
            ' form, so relative references fit their new row. Only cells that already hold a
            ' formula are touched.
            For iEnum As Integer = delRngRC1 To delRngRC2
                If rcFlag = CESEnum_TabStyle.Row Then
                    rng = sh.Cells(iEnum, r)
                Else
                    rng = sh.Cells(r, iEnum)
                End If

                If rng.HasFormula Then
                    If bArr Then
                        rng.FormulaArray = fmlStr
                    Else
                        ' Non-array formulas whose A1 text contains "$" keep the form Excel
                        ' adjusted during the delete.
                        If rng.Formula.ToString.IndexOf("$") < 0 Then rng.FormulaR1C1 = fmlStr
                    End If
                End If
            Next
        Next
        m_oXl.CutCopyMode = Microsoft.Office.Interop.Excel.XlCutCopyMode.xlCopy
        If IsArray(fml) Then
            fml = Nothing
        End If
    End Function
#End Region
    ''' <summary>
    ''' Slot 0 of arrFormat's second dimension stays unused. Entries 1 to num hold the row, the
    ''' column and a Fonts XML string. The elements come from m_oXml but are never appended to it.
    ''' </summary>
    Public Sub getFont(ByVal rcFlag As CESEnum_TabStyle, ByVal sheetId As Integer, ByVal r1 As Integer, ByVal r2 As Integer, ByVal c1 As Integer, ByVal c2 As Integer, ByRef arrFormat As Object(,), ByRef num As Integer)
        Dim currentSheet As Microsoft.Office.Interop.Excel.Worksheet = m_oXl.ActiveWorkbook.Worksheets(sheetId)
        Dim rng As Microsoft.Office.Interop.Excel.Range = currentSheet.Range(currentSheet.Cells(r1, c1), currentSheet.Cells(r2, c2))
        Dim font As Microsoft.Office.Interop.Excel.Font
        Dim xmlFont As System.Xml.XmlElement
        Dim fontsXml As System.Xml.XmlElement
        Dim len_ As Integer
        Dim n As Integer = 0
        Dim isOneCell As Boolean
        ' Single-cell mode applies when rcFlag is One or when the range is one cell.
        If rcFlag <> CESEnum_TabStyle.One AndAlso (r1 <> r2 OrElse c1 <> c2) Then
            isOneCell = False
        Else
            isOneCell = True
        End If
        Dim found As Boolean = False
        For Each crng As Microsoft.Office.Interop.Excel.Range In rng
            ' Cells are taken only when their merge area's first value is non-empty. In Row mode
            ' only cells in the merge area's leftmost column are taken, and in Col mode only those
            ' in its top row, so a merged block spanning that way is recorded once.
            If Not found AndAlso crng.MergeArea.Cells(1, 1).Value2 IsNot Nothing AndAlso Not String.IsNullOrEmpty(crng.MergeArea.Cells(1, 1).Value2) AndAlso ((isOneCell) Or (rcFlag = CESEnum_TabStyle.Row And (crng.MergeArea.Column = crng.Column)) Or (rcFlag = CESEnum_TabStyle.Col And (crng.MergeArea.Row = crng.Row))) Then
                fontsXml = m_oXml.CreateElement("Fonts")


                len_ = CStr(crng.MergeArea.Cells(1, 1).Value2).Length
                n = n + 1
                ' ReDim Preserve grows only the last dimension and keeps the earlier entries.
                ReDim Preserve arrFormat(2, n)
                ' One Font element per character of the merge area's first cell, read through
                ' Characters(i, 1). The attribute i is the 1-based position.
                For i As Integer = 1 To len_
                    xmlFont = m_oXml.CreateElement("Font")
                    fontsXml.AppendChild(xmlFont)
                    font = crng.MergeArea.Cells(1, 1).Characters(i, 1).Font
                    xmlFont.SetAttribute("Name", font.Name)
                    xmlFont.SetAttribute("FontStyle", font.FontStyle)
                    xmlFont.SetAttribute("Size", font.Size)
                    xmlFont.SetAttribute("Strikethrough", CStr(IIf(font.Strikethrough, 1, 0)))
                    xmlFont.SetAttribute("Superscript", CStr(IIf(font.Superscript, 1, 0)))
                    xmlFont.SetAttribute("Subscript", CStr(IIf(font.Subscript, 1, 0)))
                    xmlFont.SetAttribute("Color", font.Color)
                    xmlFont.SetAttribute("i", CStr(i))

                    font = Nothing
                Next

                ' The stored position is that of crng itself, not of its merge area's first cell.
                arrFormat(0, n) = crng.Row
                arrFormat(1, n) = crng.Column

                arrFormat(2, n) = fontsXml.OuterXml
                If isOneCell Then
                    found = True
                    Exit For
                End If
            End If
        Next
        num = n
    End Sub
#End Region


    ''' <summary>
    ''' root must contain an sh element under WebContent/bk whose i attribute equals sh, with an att
    ''' child that has a standard element carrying height and width. The XML as changed by the
    ''' modGetWebContent calls goes back through the ByRef root.
    ''' </summary>
    Public Sub GetRowColSize(ByRef root As String, ByVal sh As Integer) Implements ESClient10.IOperator.GetRowColSize
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(root)
        Dim el As XmlElement = doc.DocumentElement
        Dim shEl As XmlElement = CType(el.SelectSingleNode("WebContent/bk/sh/att[../@i=" & sh & "]"), XmlElement)
        Dim csh As Microsoft.Office.Interop.Excel.Worksheet = m_oXl.ActiveWorkbook.Worksheets(sh)
        ' Under Option Strict Off the attribute text converts to Double implicitly.
        Dim rowH As Double = shEl.SelectSingleNode("standard").Attributes.GetNamedItem("height").Value
        Dim colW As Double = shEl.SelectSingleNode("standard").Attributes.GetNamedItem("width").Value
        modGetWebContent.GetCss_GetRowsHeight(shEl, csh, rowH, el.OwnerDocument)
        modGetWebContent.GetCss_GetColsWidth(shEl, csh, colW, el.OwnerDocument)
        root = el.OuterXml
        doc = Nothing
    End Sub
    Public Function GetShapeXml(ByVal IsAll As Boolean) As String Implements ESClient10.IOperator.GetShapeXml
        ' The table is emptied on every call and passed to ExcelAddin.GetShapeAttribute together
        ' with IsAll.
        m_oShapeHashtable.Clear()
        Return ExcelAddin.GetShapeAttribute(IsAll, m_oShapeHashtable)
    End Function
    Public Function GetShapeObject(ByVal id As String) As Object Implements ESClient10.IOperator.GetShapeObject
        ' An empty table returns Nothing before any lookup by id.
        If m_oShapeHashtable.Count = 0 Then Return Nothing
        Return m_oShapeHashtable(id)
    End Function
    Public Sub AdjustUi_(hideHead As Boolean, hideGrid As Boolean, Optional ByVal hideEditBox As Boolean = False)
        Dim bNeedAdjust As Boolean = False
        Dim bNeedRestoreCopy As Boolean = False
        Dim screenUpdate As Boolean = False
        Dim captial As Microsoft.Office.Interop.Excel.XlCutCopyMode = m_oXl.Application.CutCopyMode
        Dim tmpClipStr As String = ""

        If captial <> 0 Then
            tmpClipStr = CesClipBoard.GetText() ''由于隐藏网格线后Range.Copy 会使clipboard的保护模式覆盖，导致无论用户选择怎样的复制格式都只能粘贴成文本。故进行临时保存和加载
            bNeedRestoreCopy = True
        End If
        Dim bNeedCheck As Boolean = False
        ' Case books get per-sheet heading and gridline handling. Other books only restore the
        ' formula bar from m_xlAppAttr_old.
        If CustomUIState.BookType = CESEnum_BookType.BkCase Then
            Dim win As Microsoft.Office.Interop.Excel.Window = m_oXl.ActiveWindow
            ' Only the active window is checked. The per-sheet loop runs only when its headings or
            ' gridlines differ from the requested state.
            If win.DisplayHeadings <> Not hideHead OrElse win.DisplayGridlines <> Not hideGrid Then bNeedCheck = True
            win = Nothing
            If bNeedCheck Then
                ' Events and screen updating are turned off while each sheet is activated. Each is
                ' switched back on only when its returned value is True.
                Dim enableEvt As Boolean = EnableEvent(False)
                screenUpdate = screenRefresh(False)
                Dim ashnum As Integer = CType(m_oXl.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet).Index
                For Each sh As Microsoft.Office.Interop.Excel.Worksheet In m_oXl.ActiveWorkbook.Worksheets
                    sh.Activate()
                    With m_oXl.ActiveWindow
                        ' Not hide And current can only switch headings off. Example: hideHead
                        ' True with headings shown gives False; hideHead False keeps the current
                        ' value, so hidden headings stay hidden. Gridlines below follow the same
                        ' rule.
                        If .DisplayHeadings <> (Not hideHead And .DisplayHeadings) Then
                            .DisplayHeadings = (Not hideHead And .DisplayHeadings)
                            bNeedAdjust = True
                        End If
                        If .DisplayGridlines <> (Not hideGrid And .DisplayGridlines) Then
                            .DisplayGridlines = (Not hideGrid And .DisplayGridlines)
                            bNeedAdjust = True
                        End If
                    End With
                Next
                If TryCast(m_oXl.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet).Index <> ashnum Then TryCast(m_oXl.ActiveWorkbook.Worksheets(ashnum), Microsoft.Office.Interop.Excel.Worksheet).Activate() ''如果隐藏网格线会使ActiveSheet指向某个使用过的sheet， 导致复制时若两个Sheet中有不同的图表选择焦点被移动
                If enableEvt Then EnableEvent(True)
                If screenUpdate Then screenRefresh(True)
            End If

            ' Unlike headings and gridlines, the formula bar is set straight to Not hideEditBox,
            ' so it can be turned back on.
            If m_oXl.Application.DisplayFormulaBar <> Not hideEditBox Then
                m_oXl.Application.DisplayFormulaBar = Not hideEditBox
                bNeedAdjust = True
            End If
        Else
            If m_oXl.Application.DisplayFormulaBar <> Me.m_xlAppAttr_old.displayFormulaBar Then
                m_oXl.Application.DisplayFormulaBar = Me.m_xlAppAttr_old.displayFormulaBar
                bNeedAdjust = True
            End If
        End If

        ' The saved clipboard text is put back only when a display setting actually changed and a
        ' copy or cut was pending at entry.
        If bNeedAdjust Then '由于隐藏网格线后RangeCopy 会使clipboard的保护模式覆盖，导致无论用户选择怎样的复制格式都只能粘贴成文本
            If bNeedRestoreCopy Then CesClipBoard.SetText(tmpClipStr)
        End If

    End Sub
End Class
