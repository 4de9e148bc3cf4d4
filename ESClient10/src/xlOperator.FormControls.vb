' Builds grids of Excel form controls over a cell range from a comma-separated item list, keeps
' their checked state in line with the cell value, and writes clicks back into the cell.
' MakeFormControl removes prefixed controls anchored in the range, grows row heights through
' ResizeRng, lays out one grid per range, row or column, and wires each control's OnAction to a
' macro that receives the sheet id and shape name. It then calls SetFormControlValue, which checks
' the controls whose caption appears in the cell value. FormControlValue2Excel runs the other way
' for a clicked shape, joining the checked captions into the cell. Controls belong together only
' through their anchor cell, the first cell of the merge area under their top-left corner; the
' file also caches prompt-cell styles, clears filters and moves focus.
Imports Microsoft.Office.Interop
Imports Office = Microsoft.Office.Core

Partial Public Class xlOperator
    Inherits System.Runtime.InteropServices.StandardOleMarshalObject
    Implements IOperator

#Region "内部数据"

#End Region

    ''' <summary>
    ''' Rebuilds the controls for r1..r2, c1..c2 from data, one control per comma-separated item, at
    ''' most maxOfRow items per grid row, all disabled when enable is False.
    ''' </summary>
    Public Sub MakeFormControl(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, _
                                ByVal controlType As CESEnum_StdFormControlType, ByVal tabStyle As CESEnum_TabStyle, ByVal data As String, ByVal maxOfRow As Integer, ByVal enable As Boolean)
        Dim iname As Boolean
        Try
            Dim arr() As String
            Dim cols As Integer
            Dim rows As Integer
            Dim xlType As Excel.XlFormControl
            Dim i As Integer
            Dim j As Integer
            Dim cnt As Integer
            Dim shp As Excel.Shape
            Dim w As Integer
            Dim h As Integer
            Dim rng1 As Excel.Range
            Dim gl As Integer
            Dim gt As Integer
            Dim gw As Integer
            Dim gh As Integer
            Dim sh As Excel.Worksheet
            Dim rng As Excel.Range
            Dim tmpR As Integer
            Dim tmpC As Integer

            Try
                ' Events stay off while shapes are deleted and added; the Finally block turns them
                ' back on only when this call returned True.
                iname = EnableEvent(False)
                ' An empty list becomes a single space, so Split yields one item and the control
                ' still gets a caption.
                If String.IsNullOrEmpty(data) Then
                    data = " "
                End If
                ' A zero maxOfRow would make the row count below divide by zero, so it is raised
                ' to 1.
                If maxOfRow = 0 Then
                    maxOfRow = 1
                End If

                xlType = TransCT(controlType)

                sh = m_oXl.ActiveWorkbook.Worksheets(sheetId)
                '删除控件
                If sh.Shapes.Count > 0 Then
                    ' Counting down keeps the remaining indexes valid while shapes are deleted.
                    For i = sh.Shapes.Count To 1 Step -1
                        shp = sh.Shapes.Item(i)
                        If shp.Type = Office.MsoShapeType.msoFormControl Then
                            If shp.Name.StartsWith(cstControlPrekey) Then
                                ' A control is removed only if its anchor cell lies inside the
                                ' target rectangle; controls without the cstControlPrekey prefix
                                ' are never touched.
                                rng = shp.TopLeftCell.MergeArea.Cells(1, 1)
                                If rng.Row >= r1 Then
                                    If rng.Row <= r2 Then
                                        If rng.Column >= c1 Then
                                            If rng.Column <= c2 Then
                                                shp.Delete()
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If

                ' Items are not trimmed and empty items are kept, so "a,,b" gives three controls
                ' with the middle caption shown as a space.
                arr = data.Split(",")

                cnt = arr.Length
                ' Caption length limit is 32 characters for Excel before 2010 outside WPS,
                ' otherwise 255; each item over the limit is reported through ShowError.
                For Each st2 As String In arr
                    If Not g_bEqualOrGreaterExcel2010 AndAlso Not g_bIsWps Then
                        If st2.Length > 32 Then
                            ShowError(ResourceControl.GetErrMsg(ResourceExternal.LoadResString("40721", "选择框名称限定长度是 @， 赋值内容 @ 超长。"), 32, st2), "MakeFormControl")
                        End If
                    Else
                        If st2.Length > 255 Then
                            ShowError(ResourceControl.GetErrMsg(ResourceExternal.LoadResString("40721", "选择框名称限定长度是 @， 赋值内容 @ 超长。"), 255, st2), "MakeFormControl")
                        End If
                    End If
                Next
                ' Example: 5 items with maxOfRow 2 give rows = 4 \ 2 + 1 = 3 and cols = 2; 2 items
                ' with maxOfRow 3 give one row of 2 columns.
                If cnt <= maxOfRow Then
                    rows = 1
                    cols = cnt
                Else
                    rows = (cnt - 1) \ maxOfRow + 1
                    cols = maxOfRow
                End If

                ' Each row in the range is made at least rows * 21 points high so every grid row
                ' has room.
                ResizeRng(sh, r1, c1, r2, c2, rows)

                ' SingleCell lays one grid over the whole rectangle; the other two styles repeat
                ' the same grid per row or per column.
                If tabStyle = CESEnum_TabStyle.SingleCell Then
                    rng1 = m_oXl.Range(sh.Cells(r1, c1), sh.Cells(r2, c2))
                    ' Left edge is rounded up and shifted 5 points under WPS; width and height
                    ' lose one point so controls stay inside the range.
                    gl = Math.Ceiling(rng1.Left)
                    If g_bIsWps Then
                        gl = gl + 5
                    End If
                    gt = Math.Ceiling(rng1.Top)
                    gw = CInt(rng1.Width) - 1
                    gh = CInt(rng1.Height) - 1
                    ' With one item, data itself is the caption, which equals arr(0).
                    If cnt = 1 Then
                        shp = sh.Shapes.AddFormControl(xlType, gl, gt, gw, gh)
                        ' The prefix is added before OnAction is built so the macro receives the
                        ' final name, and the deletion pass can find the shape later.
                        shp.Name = cstControlPrekey & shp.Name
                        shp.TextFrame.Characters.Text = data
                        ' The macro string passes the sheet id and the quoted shape name, matching
                        ' the parameters of FormControlValue2Excel.
                        shp.OnAction = "'FormControlEvent.FormControlEvent " & sheetId & ",""" & shp.Name & """'"
                        If Not enable Then
                            shp.ControlFormat.Enabled = enable
                        End If
                    Else
                        j = 0
                        ' Option buttons are placed after a hidden group box covering the range,
                        ' so each range, row or column forms its own exclusive group in Excel.
                        If xlType = Excel.XlFormControl.xlOptionButton Then
                            shp = sh.Shapes.AddFormControl(Excel.XlFormControl.xlGroupBox, gl, gt, rng1.Width, rng1.Height)
                            shp.Name = cstControlPrekey & shp.Name
                            shp.Visible = Office.MsoTriState.msoFalse
                        End If

                        ' Cell size is the inner size divided evenly and floored, e.g. gw 99 with
                        ' 2 columns gives w 49, gh 62 with 3 rows gives h 20.
                        w = Math.Floor((gw - 0) / cols * 1.0)
                        h = Math.Floor((gh - 0) / rows * 1.0)

                        For tmpR = 0 To rows - 1
                            For tmpC = 0 To cols - 1
                                ' Exit For leaves only the inner loop; later outer passes also
                                ' exit at once because j stays at cnt.
                                If j >= cnt Then
                                    Exit For
                                End If
                                shp = sh.Shapes.AddFormControl(xlType, gl + w * tmpC, gt + h * tmpR, w, h)
                                shp.Name = cstControlPrekey & shp.Name
                                shp.TextFrame.Characters.Text = IIf(arr(j) = "", " ", arr(j))
                                shp.OnAction = "'FormControlEvent.FormControlEvent " & sheetId & ",""" & shp.Name & """'"
                                If Not enable Then
                                    shp.ControlFormat.Enabled = enable
                                End If
                                j = j + 1
                            Next
                        Next
                    End If
                    ' Check states are then set from the value of cell (r1, c1).
                    SetFormControlValue(sheetId, r1, c1)
                ElseIf tabStyle = CESEnum_TabStyle.SingleRowCells Then
                    ' rows and cols were computed once from the item count, so every row gets an
                    ' identical grid of all items and is synced from its own first cell.
                    For r = r1 To r2
                        j = 0
                        rng1 = m_oXl.Range(sh.Cells(r, c1), sh.Cells(r, c2))
                        gl = Math.Ceiling(rng1.Left)
                        If g_bIsWps Then
                            gl = gl + 5
                        End If
                        gt = Math.Ceiling(rng1.Top)
                        gw = CInt(rng1.Width) - 1
                        gh = CInt(rng1.Height) - 1
                        If xlType = Excel.XlFormControl.xlOptionButton Then
                            shp = sh.Shapes.AddFormControl(Excel.XlFormControl.xlGroupBox, gl, gt, rng1.Width, rng1.Height)
                            shp.Name = cstControlPrekey & shp.Name
                            shp.Visible = Office.MsoTriState.msoFalse
                        End If

                        w = Math.Floor((gw - 0) / cols * 1.0)
                        h = Math.Floor((gh - 0) / rows * 1.0)

                        For tmpR = 0 To rows - 1
                            For tmpC = 0 To cols - 1
                                If j >= cnt Then
                                    Exit For
                                End If
                                shp = sh.Shapes.AddFormControl(xlType, gl + w * tmpC, gt + h * tmpR, w, h)
                                shp.Name = cstControlPrekey & shp.Name
                                shp.TextFrame.Characters.Text = IIf(arr(j) = "", " ", arr(j))
                                shp.OnAction = "'FormControlEvent.FormControlEvent " & sheetId & ",""" & shp.Name & """'"
                                If Not enable Then
                                    shp.ControlFormat.Enabled = enable
                                End If
                                j = j + 1
                            Next
                        Next
                        SetFormControlValue(sheetId, r, c1)
                    Next
                ElseIf tabStyle = CESEnum_TabStyle.SingleColumnCells Then
                    ' Same as the row case, but each column from r1 to r2 gets its own grid,
                    ' synced from the column's top cell.
                    For c = c1 To c2
                        j = 0
                        rng1 = m_oXl.Range(sh.Cells(r1, c), sh.Cells(r2, c))
                        gl = Math.Ceiling(rng1.Left)
                        If g_bIsWps Then
                            gl = gl + 5
                        End If
                        gt = Math.Ceiling(rng1.Top)
                        gw = CInt(rng1.Width) - 1
                        gh = CInt(rng1.Height) - 1

                        If xlType = Excel.XlFormControl.xlOptionButton Then
                            shp = sh.Shapes.AddFormControl(Excel.XlFormControl.xlGroupBox, gl, gt, rng1.Width, rng1.Height)
                            shp.Name = cstControlPrekey & shp.Name
                            shp.Visible = Office.MsoTriState.msoFalse
                        End If

                        w = Math.Floor((gw - 0) / cols * 1.0)
                        h = Math.Floor((gh - 0) / rows * 1.0)
                        For tmpR = 0 To rows - 1
                            For tmpC = 0 To cols - 1
                                If j >= cnt Then
                                    Exit For
                                End If
                                shp = sh.Shapes.AddFormControl(xlType, gl + w * tmpC, gt + h * tmpR, w, h)
                                shp.Name = cstControlPrekey & shp.Name
                                shp.TextFrame.Characters.Text = IIf(arr(j) = "", " ", arr(j))
                                shp.OnAction = "'FormControlEvent.FormControlEvent " & sheetId & ",""" & shp.Name & """'"
                                If Not enable Then
                                    shp.ControlFormat.Enabled = enable
                                End If
                                j = j + 1
                            Next
                        Next
                        SetFormControlValue(sheetId, r1, c)
                    Next
                End If
                ' The flag passed is True only for the SingleCell layout.
                SetRngHidden(sheetId, r1, r2, c1, c2, tabStyle = CESEnum_TabStyle.SingleCell, True)
            Catch ex As Exception
                ShowError(ex, "MakeFormControl")
            End Try
        Finally
            ' Events are restored even when an exception was caught and reported above.
            If iname Then
                EnableEvent(True)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Raises row heights in r1..r2 to at least cntr * 21 points; rows are never made lower, so
    ''' cntr 3 lifts a 15-point row to 63 and leaves an 80-point row alone.
    ''' </summary>
    Private Sub ResizeRng(ByVal sh As Excel.Worksheet, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, ByVal cntr As Integer)
        Dim rng As Excel.Range
        Dim i As Integer

        rng = m_oXl.Range(sh.Cells(r1, c1), sh.Cells(r2, c2))
        ' Excel returns Null for RowHeight when the rows differ, so a uniform range is set in one
        ' step and a mixed one row by row.
        If Not IsDBNull(rng.RowHeight) Then
            If rng.RowHeight < cntr * 21 Then
                rng.RowHeight = cntr * 21
            End If
        Else
            For i = r1 To r2
                rng = sh.Rows(i)
                If rng.RowHeight < cntr * 21 Then
                    rng.RowHeight = cntr * 21
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets each checkbox or option button anchored at (r1, c1) to 1 when its caption is an item of
    ''' the cell's comma-separated value and to 0 otherwise.
    ''' </summary>
    Public Sub SetFormControlValue(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer)
        Dim shp As Excel.Shape
        Dim shps As Excel.Shapes
        Dim sh As Excel.Worksheet

        Dim j As Integer
        Dim tmpData As String
        Dim rstVal As Object

        Try
            sh = m_oXl.ActiveWorkbook.Worksheets(sheetId)

            tmpData = ""
            rstVal = GetCellVal(sheetId, r1, c1, tmpData)
            ' A Nothing result is replaced by an empty string so ToString below does not fail;
            ' then no control counts as checked.
            If rstVal = Nothing Then
                rstVal = ""
            End If
            shps = sh.Shapes
            If shps.Count > 0 Then
                For j = 1 To shps.Count
                    shp = shps.Item(j)
                    If shp.Type = Office.MsoShapeType.msoFormControl Then
                        If shp.FormControlType = Excel.XlFormControl.xlCheckBox OrElse shp.FormControlType = Excel.XlFormControl.xlOptionButton Then
                            ' Only controls whose anchor is exactly this cell are updated, which
                            ' is what separates the per-row and per-column grids.
                            If shp.TopLeftCell.MergeArea.Cells(1, 1).Row = r1 And shp.TopLeftCell.MergeArea.Cells(1, 1).Column = c1 Then
                                If PubFunc.ItemExists(shp.TextFrame.Characters.Text, rstVal.ToString, ",") Then
                                    ' Values are written only when they differ from the current
                                    ' state.
                                    If shp.ControlFormat.Value <> 1 Then
                                        shp.ControlFormat.Value = 1
                                    End If
                                Else
                                    If shp.ControlFormat.Value <> 0 Then
                                        shp.ControlFormat.Value = 0
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ShowError(ex, "SetFormControlValue")
        End Try
    End Sub


    ''' <summary>
    ''' Handles a click on the control named shapeName: disabled controls are ignored, and the
    ''' captions of all checked controls sharing its anchor cell are written into that cell.
    ''' </summary>
    Public Sub FormControlValue2Excel(ByVal sheetId As Integer, ByVal shapeName As String)
        Dim i As Integer
        Dim shp As Excel.Shape
        Dim shps As Excel.Shapes
        Dim prevRow As Integer
        Dim prevCol As Integer
        Dim sh As Excel.Worksheet
        Dim tmpData As String
        Dim rng1 As Excel.Range

        Try
            tmpData = ""
            sh = m_oXl.ActiveWorkbook.Worksheets(sheetId)
            shps = sh.Shapes

            If shps.Count > 0 Then
                For i = 1 To shps.Count
                    shp = shps.Item(i)
                    If shp.Name = shapeName Then
                        If Not shp.ControlFormat.Enabled Then
                            Return
                        End If
                        ' The anchor cell of the clicked shape identifies its group; if no shape
                        ' has this name, prevRow and prevCol stay 0 and the Cells lookup below
                        ' ends in the Catch.
                        prevRow = shp.TopLeftCell.MergeArea.Cells(1, 1).Row
                        prevCol = shp.TopLeftCell.MergeArea.Cells(1, 1).Column
                        Exit For
                    End If
                Next
                rng1 = sh.Cells(prevRow, prevCol)
                ' When the anchor cell is locked, the clicked control's value is flipped back and
                ' nothing is written to the cell.
                If rng1.MergeArea.Cells(1, 1).Locked Then
                    If shp.ControlFormat.Value = 1 Then
                        shp.ControlFormat.Value = 0
                    Else
                        shp.ControlFormat.Value = 1
                    End If
                    Return
                End If
                ' Captions of checked controls are appended in shape order with "," as separator,
                ' the same separator SetFormControlValue reads, so the cell value and the check
                ' states match.
                For i = 1 To shps.Count
                    shp = shps.Item(i)
                    If shp.Type = Office.MsoShapeType.msoFormControl Then
                        If shp.FormControlType = Excel.XlFormControl.xlCheckBox OrElse shp.FormControlType = Excel.XlFormControl.xlOptionButton Then
                            If shp.TopLeftCell.MergeArea.Cells(1, 1).Row = prevRow And shp.TopLeftCell.MergeArea.Cells(1, 1).Column = prevCol Then
                                If shp.ControlFormat.Value = 1 Then
                                    PubFunc.AppItemToList(shp.TextFrame.Characters.Text, tmpData, ",", False)
                                End If
                            End If
                        End If
                    End If
                Next
                setValue2(sheetId, prevRow, prevCol, tmpData)
            End If
        Catch ex As Exception
            ShowError(ex, "FormControlValue2Excel")
        End Try
    End Sub

#Region "工作区提示"

    ''' <summary>
    ''' Turns g_oHome.WorkSectionPromptStyle into cellstyle XML and caches the enabledit and
    ''' unabledit fragments in m_oWorkSectionPromptStyle; an empty setting leaves the cache
    ''' unchanged.
    ''' </summary>
    Friend Sub CacheStyleOfWorkSectionPrompt()
        If String.IsNullOrEmpty(g_oHome.WorkSectionPromptStyle) Then
            Return
        End If
        Dim styleXmlString As String = g_oHome.WorkSectionPromptStyle
        Dim xmlDocument As New Xml.XmlDocument()
        Dim rootNode As Xml.XmlElement = Nothing
        Dim bordersNode As Xml.XmlElement = Nothing
        Dim borderNode As Xml.XmlElement = Nothing
        Dim fillNode As Xml.XmlElement = Nothing
        Dim cellstyleNode As Xml.XmlElement = Nothing
        Dim enableditStyle As String = ""
        Dim unableditStyle As String = ""
        Dim borderStyles() As String = styleXmlString.Split(",")
        ' Short form is three numbers "linestyle,color,fill"; anything else is read as an XML
        ' document below.
        If borderStyles.Length = 3 AndAlso IsNumeric(borderStyles(0)) AndAlso IsNumeric(borderStyles(1)) AndAlso IsNumeric(borderStyles(2)) Then
            ' All three zero yields an empty root, so both cached styles become empty strings.
            If borderStyles(0) = "0" AndAlso borderStyles(1) = "0" AndAlso borderStyles(2) = "0" Then
                rootNode = xmlDocument.CreateElement("cellstyles")
                GoTo ReadStyles
            End If
            ' The short form only ever produces an enabledit cellstyle, so Unabledit is cached as
            ' an empty string.
            rootNode = xmlDocument.CreateElement("cellstyles")
            cellstyleNode = xmlDocument.CreateElement("cellstyle")
            cellstyleNode.SetAttribute("target", "enabledit")
            rootNode.AppendChild(cellstyleNode)
            If borderStyles(0) <> "0" Then
                bordersNode = xmlDocument.CreateElement("borders")
                cellstyleNode.AppendChild(bordersNode)
                ' Four border elements in the order Top, Right, Bottom, Left share the given line
                ' style.
                For i As Integer = 0 To 3
                    borderNode = xmlDocument.CreateElement("border")
                    borderNode.SetAttribute("position", IIf(i = 0, "Top", IIf(i = 1, "Right", IIf(i = 2, "Bottom", "Left"))))
                    borderNode.SetAttribute("linestyle", borderStyles(0))
                    ' Weight 2 is set for line styles 1, -4118 and -4115, weight 4 for -4119, and
                    ' none otherwise.
                    If borderStyles(0) = "1" OrElse borderStyles(0) = "-4118" OrElse borderStyles(0) = "-4115" Then
                        borderNode.SetAttribute("weight", 2)
                    ElseIf borderStyles(0) = "-4119" Then
                        borderNode.SetAttribute("weight", 4)
                    End If
                    borderNode.SetAttribute("color", borderStyles(1))
                    bordersNode.AppendChild(borderNode)
                Next
            End If
            ' With no line style, four border elements carry only the color and no position; with
            ' a line style the color already set is written again.
            If borderStyles(1) <> "0" Then
                If bordersNode Is Nothing Then
                    bordersNode = xmlDocument.CreateElement("borders")
                    cellstyleNode.AppendChild(bordersNode)
                    For i As Integer = 0 To 3
                        borderNode = xmlDocument.CreateElement("border")
                        borderNode.SetAttribute("color", borderStyles(1))
                        bordersNode.AppendChild(borderNode)
                        borderNode = Nothing
                    Next
                Else
                    For i As Integer = 0 To 3
                        borderNode = bordersNode.ChildNodes.Item(i)
                        borderNode.SetAttribute("color", borderStyles(1))
                    Next
                End If
            End If
            ' Example: "1,255,0" gives one enabledit cellstyle with four weight-2 borders of color
            ' 255 and no fill element.
            If borderStyles(2) <> "0" Then
                fillNode = xmlDocument.CreateElement("fill")
                fillNode.SetAttribute("color", borderStyles(2))
                cellstyleNode.AppendChild(fillNode)
            End If
            GoTo ReadStyles
        End If
UseXmlString:
        ' Reached by falling through when the short form does not apply; malformed XML throws out
        ' of this method.
        xmlDocument.LoadXml(styleXmlString)
        rootNode = xmlDocument.DocumentElement
ReadStyles:
        ' The XPath lookups run against the root for both input forms; a missing target caches an
        ' empty string.
        If rootNode.SelectSingleNode("cellstyle[@target='enabledit']") Is Nothing Then
            enableditStyle = ""
        Else
            enableditStyle = rootNode.SelectSingleNode("cellstyle[@target='enabledit']").OuterXml
        End If
        If rootNode.SelectSingleNode("cellstyle[@target='unabledit']") Is Nothing Then
            unableditStyle = ""
        Else
            unableditStyle = rootNode.SelectSingleNode("cellstyle[@target='unabledit']").OuterXml
        End If
        m_oWorkSectionPromptStyle.Enabledit = enableditStyle
        m_oWorkSectionPromptStyle.Unabledit = unableditStyle
    End Sub

#End Region

    ''' <summary>
    ''' 显示所有受筛选影响的单元格
    ''' </summary>
    ''' <param name="sheetId">工作表ID</param>
    Friend Sub ShowAllData(ByVal sheetId As Integer)
        Dim sheet As Excel.Worksheet

        Try
            ' ShowAllData is called only while a filter is active; any error is silently ignored.
            sheet = m_oXl.ActiveWorkbook.Worksheets(sheetId)
            If sheet.FilterMode Then
                sheet.ShowAllData()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 定位一个区域，主要用于命令或按键作用于特定单元格
    ''' </summary>
    ''' <param name="addr">要定位的区域地址，支持AA11格式或者JS格式的单元格地址</param>
    Public Sub SetRangeFocus(ByVal addr As String) Implements IOperator.SetRangeFocus
        Dim rng As Excel.Range

        Try
            ' The address goes straight to Application.Range; an invalid address raises, which the
            ' empty Catch swallows.
            rng = m_oXl.Range(addr)
            If rng Is Nothing Then
                Return
            End If
            ' Focus is set by the overload taking an Excel range.
            SetRangeFocus(rng)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 定位一个区域，主要用于命令或按键作用于特定单元格
    ''' </summary>
    ''' <param name="sheetId">工作表ID</param>
    ''' <param name="r1">第r1行</param>
    ''' <param name="c1">第c1列</param>
    Public Sub SetRangeFocus(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer) Implements IOperator.SetRangeFocus
        Dim rng As Excel.Range
        Dim sheet As Excel.Worksheet

        Try
            sheet = m_oXl.ActiveWorkbook.Worksheets(sheetId)
            ' Errors such as an unknown sheet id or out-of-range cell are swallowed, leaving focus
            ' unchanged.
            rng = sheet.Cells(r1, c1)
            If rng Is Nothing Then
                Return
            End If
            SetRangeFocus(rng)
        Catch ex As Exception
        End Try
    End Sub

End Class
