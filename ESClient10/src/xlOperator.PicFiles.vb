' Reads and adjusts the pictures of the active Excel workbook through COM interop, and reads cell
' values and formula positions for rectangular blocks. Picture PNG files already written to a
' folder can be redrawn from the workbook's own embedded media by opening a saved copy as a zip
' package and linking each shape name to its media file. Pictures are listed by sheet index and
' anchor cell, and they can be renamed with keys built from those same values. Individual pictures
' can be exported through the clipboard, and the whole workbook can be exported as PDF.
Imports System.runtime.InteropServices
Imports WebSocket4Net
Imports Newtonsoft.Json
Imports System.Xml
Imports Microsoft.Office.Interop
Partial Public Class xlOperator
    Inherits System.runtime.InteropServices.StandardOleMarshalObject
    Implements IOperator
    Implements IMacroHelper
    ''' <summary>
    ''' Overwrites each listed PNG file with the workbook's original embedded image, scaled to the
    ''' pixel size the file already has. Any exception skips the remaining files, and the temp copy
    ''' is still removed afterwards.
    ''' </summary>
    Private Sub GetFilesInXlsxFile(fileMaps As Dictionary(Of String, String), path As String) ' fileMaps: picture file name to shape name, path: folder of the picture files
        Dim vTemp As String = Nothing
        Dim zip As ICSharpCode.SharpZipLib.Zip.ZipFile = Nothing
        Try
            ' GetTempFileName creates an empty file, and SaveCopyAs writes over it, so the live
            ' workbook is left unchanged.
            vTemp = System.IO.Path.GetTempFileName
            m_oXl.ActiveWorkbook.SaveCopyAs(vTemp)
            ' A copy of a non-.xlsx workbook keeps its original format, so it is reopened and
            ' saved again as Open XML to get a zip package; the first temp file is then deleted.
            If m_oXl.ActiveWorkbook.FullName.EndsWith(".xlsx") = False Then
                Dim wb = m_oXl.Workbooks.Open(vTemp)
                Dim vTemp0 As String = vTemp
                vTemp = System.IO.Path.GetTempFileName
                wb.SaveAs(vTemp, Excel.XlFileFormat.xlOpenXMLWorkbook)
                wb.Close()
                System.IO.File.Delete(vTemp0)
            End If
            zip = New ICSharpCode.SharpZipLib.Zip.ZipFile(vTemp)
            Dim dicXmlsInDrawing As New Dictionary(Of String, String)
            ' Only drawing parts and their relationship files are loaded, keyed by their full
            ' entry names.
            For Each entry As ICSharpCode.SharpZipLib.Zip.ZipEntry In zip
                If entry.IsFile() AndAlso entry.Name.StartsWith("xl/drawings/") Then
                    If entry.Name.EndsWith(".xml") OrElse entry.Name.EndsWith(".rels") Then ' Read file
                        Dim m As System.IO.MemoryStream = ReadFileInZip(zip, entry)
                        dicXmlsInDrawing.Add(entry.Name, System.Text.Encoding.UTF8.GetString(m.ToArray()))
                        m.Close()
                    End If
                End If
            Next entry
            Dim dicPics As New Dictionary(Of String, String) ' pic name in drawing, relationship key
            Dim dicRels As New Dictionary(Of String, String) ' relId, file embed
            Dim s As String

            Dim xmlDoc As New XmlDocument
            ' Each drawing yields shape name to "<drawing file>.rels.<relId>", and each rels file
            ' yields "<rels file>.<Id>" to its target, so the two keys meet without knowing the
            ' folder layout.
            For Each sKey As String In dicXmlsInDrawing.Keys
                If sKey.EndsWith(".xml") Then
                    xmlDoc.LoadXml(dicXmlsInDrawing(sKey))
                    Dim nsMgr As XmlNamespaceManager = GetNamespace(xmlDoc)
                    Dim node As XmlNode
                    For Each xNode As XmlNode In xmlDoc.SelectNodes("//xdr:pic", nsMgr)
                        node = xNode.SelectSingleNode("xdr:nvPicPr/xdr:cNvPr", nsMgr)
                        If node IsNot Nothing AndAlso node.Attributes("name") IsNot Nothing Then
                            s = node.Attributes("name").Value
                            node = xNode.SelectSingleNode("xdr:blipFill/a:blip", nsMgr)
                            If node IsNot Nothing AndAlso node.Attributes("r:embed") IsNot Nothing Then
                                Dim relId As String = node.Attributes("r:embed").Value
                                ' Example: a picture "Picture 3" in xl/drawings/drawing1.xml that
                                ' embeds rId2 is stored as "drawing1.xml.rels.rId2". Add throws on
                                ' a shape name that repeats across drawings, which ends the whole
                                ' method through the outer Catch.
                                dicPics.Add(s, System.IO.Path.GetFileName(sKey) & ".rels." & relId)
                            End If
                        End If
                    Next
                ElseIf sKey.EndsWith(".rels") Then
                    xmlDoc.LoadXml(dicXmlsInDrawing(sKey))
                    Dim node As XmlNode
                    For Each node In xmlDoc.DocumentElement.ChildNodes
                        If node IsNot Nothing AndAlso node.Attributes("Id") IsNot Nothing AndAlso node.Attributes("Target") IsNot Nothing Then
                            ' Example: Id rId2 in xl/drawings/_rels/drawing1.xml.rels gives the
                            ' key "drawing1.xml.rels.rId2", which matches the picture entry above.
                            ' Its target, such as "../media/image2.png", is later matched by file
                            ' name only.
                            dicRels.Add(System.IO.Path.GetFileName(sKey) & "." & node.Attributes("Id").Value, node.Attributes("Target").Value)
                        End If
                    Next
                End If
            Next
            ' A shape with no drawing entry, no relationship, or a non-PNG target is skipped, so
            ' its file on disk keeps its current content.
            For Each sPicName As String In fileMaps.Keys
                Dim pdId As String = fileMaps(sPicName)
                If dicPics.ContainsKey(pdId) AndAlso dicRels.ContainsKey(dicPics(pdId)) Then
                    Dim file As String = dicRels(dicPics(pdId))
                    If Not file.ToLower.EndsWith(".png") Then Continue For
                    For Each entry As ICSharpCode.SharpZipLib.Zip.ZipEntry In zip
                        If entry.IsFile() AndAlso entry.Name.StartsWith("xl/media/") AndAlso System.IO.Path.GetFileName(entry.Name) = System.IO.Path.GetFileName(file) Then
                            ' Only the size of the existing file is taken. It is disposed right
                            ' away because Image.FromFile keeps the file locked, and the Save
                            ' below writes to the same path.
                            Dim img0 As System.Drawing.Image = System.Drawing.Image.FromFile(path & "\" & sPicName)
                            Dim imS As System.Drawing.Size = img0.Size
                            img0.Dispose()
                            Dim m As System.IO.MemoryStream = ReadFileInZip(zip, entry)
                            Dim img1 As System.Drawing.Image = System.Drawing.Image.FromStream(m)
                            Dim bm As New Bitmap(imS.Width, imS.Height)
                            Dim g As Graphics = Graphics.FromImage(bm)
                            g.Clear(Color.Transparent)
                            g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                            g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                            ' The whole source image is stretched into the target rectangle.
                            ' Example: a 400x200 embedded image with a 100x50 file on disk is
                            ' drawn at 100x50, and the cleared transparent background keeps
                            ' uncovered pixels transparent.
                            g.DrawImage(img1, New Rectangle(0, 0, imS.Width, imS.Height), 0, 0, img1.Width, img1.Height, GraphicsUnit.Pixel)
                            g.Dispose()
                            img1.Dispose()
                            bm.Save(path & "\" & sPicName, System.Drawing.Imaging.ImageFormat.Png)
                            bm.Dispose()
                            m.Close()
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
        Finally
            ' Runs on success and on failure alike, so the zip handle is released before the temp
            ' file it reads is deleted.
            If zip IsNot Nothing Then zip.Close()
            If vTemp IsNot Nothing Then System.IO.File.Delete(vTemp)
        End Try
    End Sub
    ''' <summary>
    ''' Registers every xmlns prefix declared on the root element under the same prefix, so the xdr:
    ''' and a: XPath queries above work only when the part itself uses those prefixes.
    ''' </summary>
    Private Function GetNamespace(xml As XmlDocument) As XmlNamespaceManager
        Dim result As New XmlNamespaceManager(xml.NameTable)
        For Each attr As XmlAttribute In xml.DocumentElement.Attributes
            If attr.Name.StartsWith("xmlns:") Then result.AddNamespace(attr.Name.Substring("xmlns:".Length), attr.Value)
        Next
        If Not String.IsNullOrEmpty(xml.DocumentElement.NamespaceURI) Then result.AddNamespace("", xml.DocumentElement.NamespaceURI)
        Return result
    End Function
    Private Function ReadFileInZip(zip As ICSharpCode.SharpZipLib.Zip.ZipFile, ze As ICSharpCode.SharpZipLib.Zip.ZipEntry) As System.IO.MemoryStream ' Return memory stream (if not call .ToArray on result object then need to close result object)
        Dim m As New System.IO.MemoryStream
        ' The array bound is 10000, so the buffer holds 10001 bytes; the entry is copied in chunks
        ' until Read returns 0.
        Dim buffers(10000) As Byte
        Dim read As Integer
        Dim stm As System.IO.Stream = zip.GetInputStream(ze)
        read = stm.Read(buffers, 0, buffers.Length)
        While read > 0
            m.Write(buffers, 0, read)
            read = stm.Read(buffers, 0, buffers.Length)
        End While
        stm.Close()
        ' Rewound so that callers such as Image.FromStream read from the first byte.
        m.Position = 0
        Return m
    End Function
    ''' <summary>
    ''' Input is "key:newName" pairs separated by ";", where the key is
    ''' "sheetIndex_row_column_shapeName". Example: "2_5_3_Picture 1:Logo" renames "Picture 1" on
    ''' sheet 2 to "Logo" when its merge-area top-left cell is row 5, column 3.
    ''' </summary>
    Public Sub ChangePicNames(picChangedNames As String) Implements IOperator.ChangePicNames
        If String.IsNullOrEmpty(picChangedNames) Then Return
        Dim vChgNames As String = picChangedNames
        Dim arr() As String = vChgNames.Split(New Char() {";"})
        Dim arr1() As String
        Dim chgNames As New Hashtable
        For Each s As String In arr
            arr1 = s.Split(New Char() {":"})
            ' A segment without ":" (including the empty one after a trailing ";") or a repeated
            ' key throws here, before any shape is renamed, because there is no handler in this
            ' method.
            chgNames.Add(arr1(0), arr1(1))
        Next
        Dim bIsShape As Boolean
        Dim shs As Excel.Shapes
        Dim sn As String
        Dim sId As String
        For Each sh As Excel.Worksheet In m_oXl.ActiveWorkbook.Worksheets
            shs = sh.Shapes
            sId = sh.Index
            If shs.Count > 0 Then
                For Each vShape As Excel.Shape In shs
                    bIsShape = (vShape.Type = Microsoft.Office.Core.MsoShapeType.msoPicture _
                                OrElse vShape.Type = Microsoft.Office.Core.MsoShapeType.msoLinkedPicture _
                                OrElse vShape.Type = Microsoft.Office.Core.MsoShapeType.msoOLEControlObject)
                    If bIsShape Then
                        ' The anchor is the top-left cell of the merge area that holds the shape's
                        ' top-left cell, the same cell GetPics reports for visible pictures, so
                        ' keys built from its output match here.
                        Dim cell As Excel.Range = vShape.TopLeftCell.Cells(1, 1).MergeArea.Cells(1, 1)
                        sn = sId & "_" & cell.Row & "_" & cell.Column & "_" & vShape.Name
                        cell = Nothing
                        If chgNames.ContainsKey(sn) Then
                            vShape.Name = chgNames(sn)
                        End If
                    End If
                Next vShape
            End If
        Next sh
    End Sub
    ''' <summary>
    ''' Finds the first plain picture with the given name on the sheet, copies it to the clipboard
    ''' as a bitmap and saves it to the path. It returns False when no such picture is found, when
    ''' the clipboard holds no bitmap, or when any step throws.
    ''' </summary>
    Public Function SavePicToTmpPath(name As String, path As String, shId As Integer, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As Boolean Implements IOperator.SavePicToTmpPath
        Try
            Dim sh As Excel.Worksheet = m_oXl.ActiveWorkbook.Worksheets(shId)
            Dim rng As Excel.Range = sh.Range(sh.Cells(r1, c1), sh.Cells(r2, c2))
            If IsDBNull(rng.MergeCells) = False AndAlso rng.MergeCells = True Then
                If rng.Address <> rng.Cells(1, 1).MergeArea.Address Then
                    rng = rng.Cells(1, 1).MergeArea
                End If
            End If
            Dim shs As Excel.Shapes = sh.Shapes
            If shs.Count > 0 Then
                For Each pic As Excel.Shape In shs
                    If pic.Type <> Microsoft.Office.Core.MsoShapeType.msoPicture Then
                        Continue For
                    End If
                    If pic.Name = name Then
                        ' This replaces the current clipboard contents, and the image is then read
                        ' back from the clipboard.
                        pic.CopyPicture(Appearance:=System.Windows.Forms.Appearance.Button, Format:=Excel.XlCopyPictureFormat.xlBitmap)
                        Dim dataObj As System.Windows.Forms.IDataObject = System.Windows.Forms.Clipboard.GetDataObject()
                        If dataObj.GetDataPresent(System.Windows.Forms.DataFormats.Bitmap) Then
                            Dim img As Image = dataObj.GetData(System.Windows.Forms.DataFormats.Bitmap)
                            If img IsNot Nothing Then
                                img.Save(path)
                                Return True
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function
    ''' <summary>
    ''' Exports the active workbook to PDF and returns True only if the export call does not throw.
    ''' </summary>
    Public Function SavePdf(path As String) As Boolean Implements IMacroHelper.SavePdf
        Dim b As Boolean
        Try
            ' Any other extension is replaced. Example: "out\report.xlsx" becomes
            ' "out\report.pdf".
            If path.EndsWith(".pdf", StringComparison.CurrentCultureIgnoreCase) = False Then
                path = System.IO.Path.GetDirectoryName(path) & "\" & System.IO.Path.GetFileNameWithoutExtension(path) & ".pdf"
            End If
            ' Events are switched off around the export. The Finally restores them only when this
            ' call returned True.
            b = EnableEvent(False)
            ActiveWorkbook.ExportAsFixedFormat(0, path)
            Return True
        Catch ex As Exception
        Finally
            If b Then EnableEvent(b)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Fills a 4-row table, one column per picture or linked picture: row 0 is the sheet index, row
    ''' 1 is the anchor cell value (or the shape name), row 2 is the row and row 3 is the column.
    ''' num receives the count of filled columns, which can be lower than the array's column bound.
    ''' </summary>
    Public Sub GetPics(ByRef arrPic(,) As Object, ByRef num As Integer) Implements IOperator.GetPics
        Dim idx As Integer
        Dim i As Integer = 0
        Dim b As Boolean
        For Each sh As Excel.Worksheet In m_oXl.ActiveWorkbook.Worksheets
            Dim shs As Excel.Shapes = sh.Shapes
            If shs.Count > 0 Then
                ' Capacity grows by the sheet's total shape count, including shapes that are later
                ' skipped. Example: after 2 pictures from sheet 1, a sheet with 4 shapes needs
                ' bound 2+4-1=5, so the array grows from columns 0..2 to 0..5.
                If IsArray(arrPic) = False Then
                    ReDim Preserve arrPic(3, i + shs.Count - 1)
                ElseIf i + shs.Count - 1 > UBound(arrPic, 2) Then
                    ReDim Preserve arrPic(3, i + shs.Count - 1)
                End If
                For idx = 1 To shs.Count
                    Dim shape As Excel.Shape = shs.Item(idx)
                    If shape.Name.StartsWith("_POPICO_") Then
                        Continue For
                    End If
                    b = (shape.Type = Microsoft.Office.Core.MsoShapeType.msoPicture _
                         OrElse shape.Type = Microsoft.Office.Core.MsoShapeType.msoLinkedPicture)
                    If b Then
                        arrPic(0, i) = sh.Index
                        Dim cell As Excel.Range
                        ' Hidden shapes use their plain top-left cell instead of the merge-area
                        ' start, so their row and column can differ from the keys ChangePicNames
                        ' builds.
                        If shape.Visible Then
                            cell = shape.TopLeftCell.Cells(1, 1).MergeArea.Cells(1, 1)
                        Else
                            cell = shape.TopLeftCell.Cells(1, 1)
                        End If
                        arrPic(2, i) = cell.Row
                        arrPic(3, i) = cell.Column
                        arrPic(1, i) = cell.Value2
                        ' An empty, editable anchor cell gets the shape name written into it, so
                        ' this listing changes the workbook.
                        If String.IsNullOrEmpty(cell.Value2) AndAlso cell.AllowEdit Then
                            arrPic(1, i) = shape.Name
                            cell.Value2 = arrPic(1, i)
                        End If
                        cell = Nothing
                        i = i + 1
                    End If
                Next idx
            End If
        Next sh
        ' num is the next free column index, and therefore the number of pictures recorded.
        num = i
    End Sub
    ''' <summary>
    ''' Returns a 1-based 2D array of Value2 results for the block, widened to the merge areas of
    ''' both corner cells; address receives the widened address. With asOne, only the merge-area
    ''' top-left value is returned. With ignoreZero, zero results of formulas become "".
    ''' </summary>
    Public Function GetRngVal_(sheetId As Integer, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, Optional ignoreZero As Boolean = False, Optional ByRef address As String = "", Optional asOne As Boolean = False) As Object
        Dim sh As Excel.Worksheet = m_oXl.ActiveWorkbook.Worksheets(sheetId)
        ' Two identical ranges are built. The second one goes to the merged-cell post-processing
        ' while the first supplies the values and the address.
        Dim rngMerge0 As Excel.Range = sh.Range(sh.Cells(r1, c1).MergeArea, sh.Cells(r2, c2).MergeArea)
        Dim rngMerge As Excel.Range = sh.Range(sh.Cells(r1, c1).MergeArea, sh.Cells(r2, c2).MergeArea)
        address = rngMerge0.Address
        Dim v As Object(,) = Nothing
        ' Value2 of a single cell is a scalar rather than an array, so a 1x1 array with lower
        ' bounds 1 is built to keep the return shape uniform for callers.
        If r1 = r2 And c1 = c2 Then
            v = Array.CreateInstance(GetType(Object), New Integer() {1, 1}, New Integer() {1, 1})
            v(1, 1) = rngMerge0.Cells(1, 1).Value2
        Else
            If asOne Then
                v = Array.CreateInstance(GetType(Object), New Integer() {1, 1}, New Integer() {1, 1})
                If IsDBNull(rngMerge0.MergeCells) = False AndAlso rngMerge0.MergeCells = True Then
                    v(1, 1) = rngMerge0.Cells(1, 1).MergeArea.Cells(1, 1).Value2
                Else
                    v(1, 1) = rngMerge0.Cells(1, 1).Value2
                End If
            Else
                v = rngMerge0.Value2
                GetRngVal_procMerged_(v, sh, rngMerge, r1, c1, r2, c2)
            End If
        End If
        If ignoreZero Then
            If r1 = r2 And c1 = c2 Or asOne Then
                If rngMerge0.Cells(1, 1).MergeArea.Cells(1, 1).HasFormula Then
                    If CStr(v(1, 1)) = "0" Then
                        v(1, 1) = ""
                    End If
                End If
            Else
                Dim rng5 As Excel.Range = MyFindSpecialCellsNoEvent(rngMerge0, Excel.XlCellType.xlCellTypeFormulas)
                If rng5 IsNot Nothing AndAlso rng5.Cells.Count > 0 Then
                    For Each rng6 As Excel.Range In rng5
                        ' Only a formula result of exactly 0 is blanked; typed constants of 0 are
                        ' kept.
                        If IsNumeric(rng6.Value2) AndAlso CDbl(rng6.Value2) = 0 Then
                            ' Indexes are relative to r1 and c1. Example: with r1=3 and c1=2, a
                            ' zero formula at row 5, column 4 clears v(3,3).
                            v(rng6.Row - r1 + 1, rng6.Column - c1 + 1) = ""
                        End If
                    Next rng6
                End If
            End If
        End If
        Return v
    End Function
    ''' <summary>
    ''' Returns a 1-based Integer matrix the size of the requested block, with 1 where a cell holds
    ''' a formula and 0 elsewhere. It returns vbEmpty when formulas are hidden (or mixed, giving
    ''' DBNull) and the sheet is protected.
    ''' </summary>
    Public Function GetRngFormula_(sheetId As Integer, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As Object
        Dim sh As Excel.Worksheet = m_oXl.ActiveWorkbook.Worksheets(sheetId)
        Dim rng As Excel.Range = sh.Range(sh.Cells(r1, c1), sh.Cells(r2, c2))
        If IsDBNull(rng.FormulaHidden) = False AndAlso CBool(rng.FormulaHidden) = False Then
            ' continue
        Else
            If sh.ProtectContents Then Return vbEmpty
        End If
        Dim vFormulaCell As Integer(,)
        vFormulaCell = Array.CreateInstance(GetType(Integer), New Integer() {r2 - r1 + 1, c2 - c1 + 1}, New Integer() {1, 1})

        Dim rng1 As Excel.Range = MyFindSpecialCellsNoEvent(rng, Excel.XlCellType.xlCellTypeFormulas)
        If rng1 IsNot Nothing AndAlso rng1.Cells.Count > 0 Then
            ' A relative address lists the formula areas separated by commas, such as "B3:C4,E5",
            ' and each area is handled on its own.
            Dim vTmp As String = rng1.Address(False, False)
            Dim arAddress() As String = vTmp.Split(New Char() {","})
            Dim sRngAddress As String
            Dim r11, r22, c11, c22 As Integer
            For Each sRngAddress In arAddress
                XlFunc.RngBound(sRngAddress, r11, c11, r22, c22, "")
                ' Each area is clamped to the requested block before marking. Example: for rows
                ' 2-5 and columns 1-3, area B3:C4 marks matrix cells (2,2) through (3,3).
                r11 = Math.Max(r1, r11)
                c11 = Math.Max(c1, c11)
                r22 = Math.Min(r2, r22)
                c22 = Math.Min(c2, c22)
                For r As Integer = r11 To r22
                    For c As Integer = c11 To c22
                        vFormulaCell(r - r1 + 1, c - c1 + 1) = 1
                    Next c
                Next r
            Next
        End If
        Return vFormulaCell
    End Function
End Class
