' Connects an Excel instance (m_oXl) to the IOperator interface. It imports and filters sheet data
' from workbooks, reads a workbook's first sheet page by page across calls, and reports sheet and
' selection geometry as XML strings. Its menu and toolbar members first write state into
' CustomUIState, then refresh either the ribbon (CustomMenu) or the command-bar UI, depending on
' g_bRibbonX. ImportData and readXlsData switch EnableEvents off while their workbook is open and
' switch it back on when they close that workbook.
Imports Microsoft.Office.Core
Imports System.Xml
Imports Microsoft.Office.Interop

Partial Public Class xlOperator
    Inherits System.Runtime.InteropServices.StandardOleMarshalObject
    Implements IOperator

    ''' <summary>
    ''' Set by DealExlMenuPaste to the built-in Paste and Paste Special controls only while paste is
    ''' visible but limited to values; otherwise they are Nothing, which detaches their WithEvents
    ''' handlers.
    ''' </summary>
    Private WithEvents m_mnuPaste As Microsoft.Office.Core.CommandBarButton
    Private WithEvents m_mnuPasteSpecial As Microsoft.Office.Core.CommandBarButton

    '从rcIds返回的所有sheet格式化数据.
    Public Sub ImportData(
                        fileName As String,
                        rcIds As String,
                        ByRef shNames As List(Of String),
                        ByRef data As Object
                         ) Implements IOperator.ImportData
        Dim oRg As Excel.Range = Nothing
        Dim oRg2 As Excel.Range = Nothing
        Dim aryShData As ArrayList = New ArrayList
        Dim arRow As Object(,) = Nothing
        Dim ubd1 As Object() = Nothing
        Dim sRow As Integer
        Dim sCol As Integer
        Dim i As Integer

        ' shNames and the arrays in data run in parallel: one entry per kept sheet, plus the extra
        ' "ES" entry last.
        shNames = New List(Of String)
        '获取指定的行,列
        m_oXl.EnableEvents = False
        Dim oBk As Excel.Workbook = Nothing
        Dim oDashSh As Excel.Worksheet = Nothing
        ' Everything below runs on a workbook that the Finally closes without saving, so the
        ' helper sheet, the filters and the deleted rows are never written to the file.
        Try
        oBk = m_oXl.Workbooks.Open(fileName)
        ' shNum is taken before the helper sheet is added, so the sheet loop below covers only the
        ' original sheets.
        Dim shNum As Integer = oBk.Worksheets.Count
        '添加一个辅助的工作表.
        oDashSh = oBk.Worksheets.Add(After:=oBk.Worksheets(shNum))
        Dim rcIdsFlg As Boolean = False
        If Not String.IsNullOrEmpty(rcIds) Then
            ' Ids are split on commas without trimming; "code,100,200" gives a 3x1 criteria block
            ' in A1:A3 of the helper sheet, with sRow=3 and sCol=1.
            Dim ary As String() = rcIds.Split(","c)
            ' The criteria block is one column with one row per id. The first id lands in row 1 and
            ' acts as the criteria header.
            arRow = ArrayInstance.ArrDeclareWithLow(1, ary.Length, 1, 1)
            For i = 0 To ary.Length - 1
                arRow(i + 1, 1) = ary(i)
            Next
            sRow = UBound(arRow, 1)
            sCol = UBound(arRow, 2)

            oRg2 = oDashSh.Range(oDashSh.Cells(1, 1), oDashSh.Cells(sRow, sCol))

            ' The column is formatted as text before the values are written, so ids such as "007"
            ' stay strings instead of becoming numbers.
            DirectCast(oDashSh.Columns(sCol), Excel.Range).NumberFormatLocal = "@"
            oRg2.Value2 = arRow

            rcIdsFlg = True
        End If
        Dim ii As Integer = -1
        For i = 1 To shNum
            oDashSh = oBk.Worksheets.Item(i)
            ' Hidden sheets are skipped and produce no entry at all.
            If oDashSh.Visible = Excel.XlSheetVisibility.xlSheetVisible Then
                If rcIdsFlg Then
                    oRg = oDashSh.UsedRange
                    sRow = oRg.Rows.Count
                    If sRow = 1 Then Continue For
                    sCol = oRg.Columns.Count

                    ' The in-place advanced filter shows only the rows whose column, named like
                    ' the first id, holds one of the ids. Deleting the visible cells from row 2
                    ' down then removes those matching rows, leaving the header and the rows that
                    ' did not match.
                    oRg = oDashSh.Range(oDashSh.Cells(1, 1), oDashSh.Cells(sRow + 1, sCol))
                    oRg.AdvancedFilter(Excel.XlFilterAction.xlFilterInPlace, oRg2, , False)

                    oRg = oDashSh.Range(oDashSh.Cells(2, 1), oDashSh.Cells(sRow + 1, sCol))

                    Call MyFindSpecialCellsNoEvent(oRg, Excel.XlCellType.xlCellTypeVisible).Delete(Excel.XlDirection.xlUp)
                End If

                ' UsedRange is read again after the deletions; if only the header row is left, the
                ' sheet is dropped.
                oRg = oDashSh.UsedRange
                sRow = oRg.Rows.Count
                If sRow = 1 Then Continue For
                sCol = oRg.Columns.Count

                '------------------读去sheet表的值
                arRow = oRg.Value
                shNames.Add(oDashSh.Name)
                aryShData.Add(arRow)
                ii = ii + 1
                ReDim Preserve ubd1(ii)
                ' One R1C1 reference per kept sheet, spanning the two columns before the last used
                ' one: sheet "S" with 10 rows and 5 columns gives "S!r1c3:r10c4".
                ubd1(ii) = oDashSh.Name & "!r1c" & CStr(sCol - 2) & ":r" & CStr(sRow) & "c" & CStr(sCol - 1)
            End If
        Next i
        If aryShData.Count > 0 Then
            Dim hzOData As New HashSet(Of String)

            For i = 0 To aryShData.Count - 1
                arRow = aryShData(i)
                ' The third-to-last column of each sheet is taken as the code column; with 6
                ' columns that is column 4. Row 1 is skipped as the header. Convert.ToString turns
                ' an empty cell into "", so blank codes are collected too.
                sCol = UBound(arRow, 2) - 2
                Dim code As String
                For j As Integer = 2 To UBound(arRow, 1)
                    code = Convert.ToString(arRow(j, sCol))
                    If Not hzOData.Contains(code) Then
                        hzOData.Add(code)
                    End If
                Next
            Next
            ' Builds a one-column array: row 1 holds the header of the code column in the first
            ' kept sheet, and the following rows hold the distinct codes in HashSet enumeration
            ' order, which is not sorted. Two codes A and B give a 3x1 array.
            arRow = ArrayInstance.ArrDeclareWithLow(1, hzOData.Count + 1, 1, 1)
            arRow(1, 1) = aryShData(0)(1, UBound(aryShData(0), 2) - 2)
            i = 1
            For Each s1 As String In hzOData
                i = i + 1
                arRow(i, 1) = s1
            Next
            ' The code list is appended as a pseudo-sheet named "ES", so data holds N+1 arrays for
            ' N kept sheets.
            shNames.Add("ES")
            aryShData.Add(arRow)

            data = aryShData.ToArray

        Else
            ' Reached when no visible sheet kept more than a header row; shNames is then empty.
            data = Nothing
        End If

        Finally
        If Not oBk Is Nothing Then
            oBk.Close(False)
        End If
        m_oXl.EnableEvents = True
        End Try

        ' Drops the COM references held by the locals once the workbook is closed.
        oRg = Nothing
        oRg2 = Nothing
        aryShData = Nothing
        oBk = Nothing
        oDashSh = Nothing
        If IsArray(arRow) Then arRow = Nothing
    End Sub
    ''' <summary>
    ''' Reads the first sheet in pages across several calls. cursor=1 opens the file; later calls
    ''' reuse ActiveWorkbook as long as its FullName equals fileName. cursor=0 ends the sequence.
    ''' toTheEnd tells the caller that this was the last page, and only then is the workbook closed
    ''' and event handling restored.
    ''' </summary>
    Public Function readXlsData(
                                fileName As String,
                                Optional cursor As Integer = 1,
                                Optional fetchSize As Integer = 0,
                                Optional ByRef toTheEnd As Boolean = False
                                   ) As Object Implements IOperator.readXlsData
        Dim oBk As Excel.Workbook = Nothing
        Dim result As Object(,) = Nothing
        Try
            If cursor = 1 Then
                m_oXl.EnableEvents = False
                ' The 0 passed for UpdateLinks opens the file without updating external links.
                oBk = m_oXl.Workbooks.Open(fileName, 0)
            Else
                oBk = m_oXl.ActiveWorkbook
                If oBk IsNot Nothing Then
                    ' When a different workbook is active, the sequence ends, and oBk is cleared
                    ' so the Finally does not close that other workbook.
                    If oBk.FullName <> fileName Then
                        toTheEnd = True
                        oBk = Nothing
                    End If
                End If
                ' cursor=0 only closes the workbook; nothing is read.
                If cursor = 0 Then
                    toTheEnd = True
                End If
            End If

            If Not oBk Is Nothing AndAlso Not toTheEnd Then
                Dim oDashSh As Excel.Worksheet = oBk.Worksheets(1)
                Dim oRg As Excel.Range = oDashSh.UsedRange
                Dim totalRows As Integer = oRg.Rows.Count
                ' An empty or header-only sheet ends the sequence at once.
                If totalRows <= 1 Then
                    toTheEnd = True
                Else
                    Dim cols As Integer = oRg.Columns.Count
                    Dim fetchCount As Integer
                    '前面已判断行数>1---
                    If cursor > totalRows Then
                        fetchCount = -1
                        toTheEnd = True
                    ElseIf fetchSize = 0 Then
                        '取所有行剩余的行
                        fetchCount = totalRows - cursor + 1
                        toTheEnd = True
                    ElseIf cursor + fetchSize - 1 >= totalRows Then
                        '取所有行剩余的行
                        fetchCount = totalRows - cursor + 1
                        toTheEnd = True
                    Else
                        fetchCount = fetchSize
                        toTheEnd = False
                    End If
                    If fetchCount > 0 Then
                        Dim tmp As Object
                        '特殊处理,只有一行数据的情况.
                        If fetchCount = 1 AndAlso cols = 1 Then
                            result = ArrayInstance.ArrDeclareWithLow(1, 1, 1, 1)
                            tmp = DirectCast(oDashSh.Cells(cursor, 1), Excel.Range).Value
                            result(1, 1) = tmp
                        Else
                            tmp = oRg.Range(oDashSh.Cells(cursor, 1), oDashSh.Cells(cursor + fetchCount - 1, cols)).Value
                            result = tmp
                        End If
                    End If
                End If
            End If

            Return result
        Catch ex As Exception
            ' Errors are shown through ShowError. result stays Nothing if the failure came before
            ' it was assigned.
            Call ShowError(ex, "readXlsData")
        Finally
            ' Until the last page, the workbook is left open on purpose, so the next call can find
            ' it as ActiveWorkbook.
            If toTheEnd Then
                '最后关闭页面,关闭workbook
                If oBk IsNot Nothing Then
                    oBk.Close(False)
                End If
                m_oXl.EnableEvents = True
            End If
            oBk = Nothing
        End Try
        Return result
    End Function
    Public Sub bookProp(bk As CESEnum_BookType, Paste As Boolean, PasteVOnly As Boolean, tmpPropLockFormula As Boolean, bPasteKeepFormula As Boolean) Implements IOperator.bookProp
        Call CustomUIState.SetBookProp(bk, Paste, PasteVOnly, tmpPropLockFormula, bPasteKeepFormula)
    End Sub
    ''' <summary>
    ''' Reports the merge area of the selection's top-left cell, not the whole selection: a
    ''' selection starting in merged B2:D3 gives r1=2, c1=2, r2=3, c2=4. Any failure, such as a
    ''' selection that is not a range, is swallowed, leaving the outputs as far as they were set
    ''' (sheetId may already be filled).
    ''' </summary>
    Public Sub activeSelection(ByRef sheetId As Integer, ByRef r1 As Integer, ByRef c1 As Integer, ByRef r2 As Integer, ByRef c2 As Integer)
        Try
            Dim oSh As Excel.Worksheet = m_oXl.ActiveSheet
            sheetId = oSh.Index
            Dim oRg As Excel.Range = TryCast(TryCast(m_oXl.Selection, Excel.Range).Cells(1, 1), Excel.Range).MergeArea
            r1 = oRg.Row
            c1 = oRg.Column
            r2 = r1 + oRg.Rows.Count - 1
            c2 = c1 + oRg.Columns.Count - 1
            oRg = Nothing

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Like the create* members below, it stores the list in CustomUIState first, then redraws it
    ''' through the ribbon or through the command-bar routine.
    ''' </summary>
    Public Sub createCaseRecent(caseLists As String) Implements IOperator.createCaseRecent
        Call CustomUIState.createCaseRecent(caseLists)
        If g_bRibbonX Then
            Call CustomMenu.showCaseRecent()
        Else
            Call showCaseRecent()
        End If
    End Sub

    Public Sub createShortCut(shortCutLists As String) Implements IOperator.createShortCut
        Call CustomUIState.createShortCut(shortCutLists)
        If g_bRibbonX Then
            Call CustomMenu.showShortCut()
        Else
            Call showShortCut()
        End If
    End Sub

    Public Sub createRuleCut(ruleCutLists As String) Implements IOperator.createRuleCut
        Call CustomUIState.createRuleCut(ruleCutLists)
        If g_bRibbonX Then
            Call CustomMenu.showRuleCut()
        Else
            ' Without the ribbon, rule shortcuts are drawn onto command bar "Bar_3" by the same
            ' helper that createGrpCut uses with "Bar_4".
            Call createShortCut_("Bar_3")
        End If
    End Sub

    Public Sub createGrpCut(grpCutLists As String) Implements IOperator.createGrpCut
        Call CustomUIState.createGrpCut(grpCutLists)
        If g_bRibbonX Then
            Call CustomMenu.showGrpCut()
        Else
            Call createShortCut_("Bar_4")
        End If
    End Sub

    Public Sub createTmpRecent(tmpLists As String) Implements IOperator.createTmpRecent
        Call CustomUIState.createTmpRecent(tmpLists)
        If g_bRibbonX Then
            Call CustomMenu.showTmpRecent()
        Else
            Call showTmpRecent()
        End If
    End Sub

    Public Sub CustomUIMenuState(Id As CESEnum_MenuPara, visible As Boolean) Implements IOperator.CustomUIMenuState
        ' Only the stored state changes here; nothing is redrawn until an invalidation such as
        ' InvalidateAll runs.
        CustomUIState.Visible(Id) = visible
    End Sub

    Public Sub CustomUIMenuStateWithLable(Id As CESEnum_MenuPara, visible As Boolean, Label As String) Implements IOperator.CustomUIMenuStateWithLable
        CustomUIState.Visible(Id) = visible
        CustomUIState.Label(Id) = Label
    End Sub

    Friend Sub InvalidateAll()
        If g_bRibbonX Then Call CustomMenu.Invalidate() Else Call showInvalidate()
        ' Control "Menu_37" is invalidated separately after the full refresh.
        Call invalidateControl("Menu_" & CStr(37))
    End Sub
    ''' <summary>
    ''' Emits one &lt;sh&gt; element per worksheet with its index, code name, name and used-range
    ''' origin and size; a used range B3:D7 gives r1=3, c1=2, rn=5, cn=3. "p", "tabs" and "flds" are
    ''' fixed values. Elements are made with m_oXml but never appended to it; only the string is
    ''' returned, and any error returns "".
    ''' </summary>
    Public Function GetShXml() As String Implements IOperator.GetShXml
        Try
            Dim oBk As Excel.Workbook = m_oXl.ActiveWorkbook
            Dim bk As Xml.XmlElement = m_oXml.CreateElement("bk")
            Dim e As Xml.XmlElement = Nothing
            Dim oSh As Excel.Worksheet
            Dim oRg As Excel.Range
            For Each oSh In oBk.Worksheets
                oRg = oSh.UsedRange
                e = m_oXml.CreateElement("sh")
                bk.AppendChild(e)
                With e
                    .SetAttribute("i", CStr(oSh.Index))
                    .SetAttribute("no", oSh.CodeName)
                    .SetAttribute("n", oSh.Name)
                    .SetAttribute("r1", CStr(oRg.Row))
                    .SetAttribute("c1", CStr(oRg.Column))
                    .SetAttribute("rn", CStr(oRg.Rows.Count))
                    .SetAttribute("cn", CStr(oRg.Columns.Count))
                    .SetAttribute("p", "1")
                    .SetAttribute("tabs", "")
                    .SetAttribute("flds", "")
                End With
            Next
            Return bk.OuterXml
        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' The &lt;flds&gt; element carries the sheet and the selection address. Simple mode fills it
    ''' through one helper; otherwise the row, column and cross passes each add to the same element.
    ''' res is assigned only at the end, so any failure, including a non-range selection, returns
    ''' "".
    ''' </summary>
    Public Function SelectCellSpec(simple As Boolean) As String Implements IOperator.SelectCellSpec
        Dim res As String = ""
        Try
            If m_oXl.Selection Is Nothing Then Exit Try
            Dim oSh As Excel.Worksheet = CType(m_oXl.ActiveSheet, Excel.Worksheet)
            Dim oRg As Excel.Range = CType(m_oXl.Selection, Excel.Range)
            Dim e As Xml.XmlElement = m_oXml.CreateElement("flds")
            e.SetAttribute("sheetId", CStr(oSh.Index))
            e.SetAttribute("sheetName", oSh.Name)
            e.SetAttribute("cells", oRg.Address)
            If simple Then
                Call SelectCellSpec_1(oSh, oRg, e)
            Else
                Call selectCellSpec_byRow(oSh, oRg, e)
                Call selectCellSpec_byCol(oSh, oRg, e)
                Call selectCellSpec_cross(oSh, oRg, e)
            End If

            res = e.OuterXml


        Catch ex As Exception

        End Try

        Return res
    End Function
    Public Sub activeBook(bk As CESEnum_BookType) Implements IOperator.activeBook
        Dim flag As Boolean = False
        Try
            Dim flg As String = "0"
            If bk = CESEnum_BookType.BkTmp Then flg = "1"
            ' Bar_0 and its items are visible only for a template book; the "prtProp" item stays
            ' hidden whenever the login feature value is 0 or below.
            Dim xNode As System.Xml.XmlElement = CustomUIState.getNode("Bar_0")
            xNode.SetAttribute("Visible", flg)
            For Each item As XmlElement In xNode.ChildNodes
                If g_newConnState.loginInfo.feature <= 0 AndAlso item.GetAttribute("tip") = "prtProp" Then
                    item.SetAttribute("Visible", "0")
                Else
                    item.SetAttribute("Visible", flg)
                End If
            Next
            xNode = CustomUIState.getNode("Bar_1")
            If bk = CESEnum_BookType.BkCase Then
                flg = "1"
            Else
                flg = "0"
            End If
            xNode.SetAttribute("Visible", flg)
            ' EndInvalideMenu runs in the Finally only if BeginInvalidateMenu returned True, so a
            ' batch that was started is closed even when one of the refresh steps throws.
            flag = BeginInvalidateMenu()
            Call invalidateToolBar()
            Call dealCustomPopup_(bk)
            Call DealExlMenuPaste()
            Call dealExlMenu()
        Catch ex As Exception

        Finally
            If flag Then Call EndInvalideMenu()
        End Try
    End Sub


    Private Sub DealExlMenuPaste()

        Dim flg As Boolean = CustomUIState.PasteVisible
        ' The ribbon side is skipped while m_bInvalidatingMenu is set; the command-bar and hot-key
        ' handling below always runs.
        If g_bRibbonX AndAlso (Not m_bInvalidatingMenu) Then CustomMenu.DealExlMenuPaste()

        Dim pasteVOnly As Boolean = CustomUIState.PasteVOnly
        Call modAddin.dealExlMenu(flg, CESEnum_ExlMenu.Paste, CESEnum_ExlMenu.PasteSpecial, CESEnum_ExlMenu.Paste_t)
        ' Formula, no-border, transpose and link pastes need paste to be visible and not limited
        ' to values, while plain paste and paste-values need paste to be visible only. Ctrl+V
        ' follows the stricter rule.
        Call modAddin.dealExlMenu(flg AndAlso (Not pasteVOnly), CESEnum_ExlMenu.PasteFormulas, CESEnum_ExlMenu.PasteNoBorders, CESEnum_ExlMenu.PasteTranspose, CESEnum_ExlMenu.PasteLink)

        Call modAddin.dealExlMenu(flg, CESEnum_ExlMenu.PasteValues)
        Call DealHotKey_CtrlV(flg AndAlso (Not pasteVOnly), CustomUIState.PasteKeepFormula)
        If flg AndAlso pasteVOnly Then
            m_mnuPaste = m_oXl.CommandBars.FindControl(ID:=CESEnum_ExlMenu.Paste)
            m_mnuPasteSpecial = m_oXl.CommandBars.FindControl(ID:=CESEnum_ExlMenu.PasteSpecial)
        Else
            m_mnuPaste = Nothing
            m_mnuPasteSpecial = Nothing
        End If

    End Sub
    Private Sub dealExlMenuPrint()
        Dim flg As Boolean = CustomUIState.PrintEnabled
        ' Print, the print toolbar button and print preview are all enabled or disabled together
        ' from PrintEnabled.
        Call modAddin.dealExlMenu(flg, CESEnum_ExlMenu.bPrint, CESEnum_ExlMenu.bPrintT, CESEnum_ExlMenu.PrintPreview)
    End Sub
    Private Sub dealExlMenu()
        If g_bRibbonX Then
            If Not m_bInvalidatingMenu Then Call CustomMenu.dealExlMenu()
        Else
            Call ExcelAddin.dealExlMenu()
        End If
        ' The Alt+F11 hot key is handled whichever UI path is active.
        Call DealHotKey_AltF11()
    End Sub

    Private Function wkFileName_(workDir As String, wkName As String, ext As String) As String
        Dim tmp As Integer
        Dim Fln As String = ext
        ' Only the last extension is removed, and ext must carry its own dot: ("C:\w", "a.b.xlsx",
        ' ".xml") gives "C:\w\a.b.xml". A name without a dot is kept whole.
        tmp = InStr(StrReverse(wkName), ".")
        If tmp > 0 Then wkName = Left(wkName, Len(wkName) - tmp)
        Return workDir & "\" & wkName & Fln
    End Function

    Public Function activeNotWorkSheet() As Boolean Implements IOperator.activeNotWorkSheet
        Return ExcelAddin.activeNotWorkSheet()
    End Function
    Public Function checkProtectBook(ByRef sheetNames As String, ByRef protectWorkbook As Boolean) As Boolean Implements IOperator.checkProtectBook
        Dim str As String = "", flag As Boolean = False
        Dim oBk As Excel.Workbook = m_oXl.ActiveWorkbook
        ' The result is True when the workbook structure or windows are protected, or when any
        ' sheet protects its contents. sheetNames lists those sheets joined by commas, such as
        ' "S1,S3".
        protectWorkbook = oBk.ProtectStructure Or oBk.ProtectWindows

        flag = protectWorkbook
        Dim oDsh As Excel.Worksheet
        For Each oDsh In oBk.Worksheets
            If oDsh.ProtectContents Then
                flag = True
                If str.Length > 0 Then
                    str = str & ","
                End If
                str = str & oDsh.Name
            End If
        Next
        sheetNames = str
        Return flag
    End Function

    Public Sub Updlinks() Implements IOperator.Updlinks
        Dim shName As String = m_oXl.ActiveWorkbook.Path.ToLower
        Dim s1 As String

        For Each osh As Excel.Worksheet In m_oXl.ActiveWorkbook.Worksheets
            For Each lk As Excel.Hyperlink In osh.Hyperlinks
                s1 = lk.Address
                If String.IsNullOrEmpty(s1) Then Continue For
                ' Hyperlinks whose folder matches the workbook's folder, compared without case,
                ' are cut down to the bare file name; the workbook is then saved.
                If System.IO.Path.GetDirectoryName(s1).ToLower = shName Then
                    s1 = System.IO.Path.GetFileName(s1)
                    lk.Address = s1
                End If
            Next
        Next
        m_oXl.ActiveWorkbook.Save()
    End Sub

    Public Function setBackgroundPic(waterMarkPic As String) As Object Implements IOperator.setBackgroundPic
        Try
            ' The first sheet that fails stops the loop silently. The function has no Return, so
            ' it always gives Nothing.
            For Each sh As Excel.Worksheet In m_oXl.ActiveWorkbook.Worksheets
                sh.SetBackgroundPicture(waterMarkPic)
            Next
        Catch ex As Exception

        End Try

    End Function

End Class
