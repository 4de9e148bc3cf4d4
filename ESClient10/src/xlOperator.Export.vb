' Drives the Excel instance held in m_oXl for the IOperator contract: it shows dialogs, opens
' documents, adjusts page setup and prompts for values or cell ranges. It also writes arrays into
' workbooks with hyperlinks and prints files. The message methods call StartPendingExcelEvents
' before the dialog and StopPendingExcelEvents afterwards. The export methods switch EnableEvents
' off and switch it back on in Finally, together with closing their workbook unsaved once saveBook
' has run. ExportExl builds a whole file in one call. ExportExl2 is called repeatedly: a call with
' row 1 and sheet 1 creates the file, and later calls reopen it and add blocks.
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Runtime.InteropServices
Imports ESCore3


Partial Public Class xlOperator
    Inherits StandardOleMarshalObject
    Implements IOperator

    ''' <summary>
    ''' StopPendingExcelEvents runs after the dialog only if the start call returned True. When the
    ''' start call throws, its message is shown and the stop call runs at once, and the flag stays
    ''' False.
    ''' </summary>
    Public Sub EchoMsg(ByVal msg As String, Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information) Implements IOperator.EchoMsg

        Dim fExcelEventsIsShut As Boolean = False
        Try
            fExcelEventsIsShut = StartPendingExcelEvents()
        Catch ex As Exception
            MsgBox(ex.Message)
            StopPendingExcelEvents()
        End Try
        '隐藏鼠标 强制显示 并重置计数器 防止消息对话框遮蔽
        Cursor.Hide()
        Cursor.Show()
        MyMessageBox.EchoMsg(msg, icon)
        If fExcelEventsIsShut Then
            StopPendingExcelEvents()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same start and stop bracket as EchoMsg and returns the button chosen in
    ''' MyMessageBox; the second button is the default unless the caller passes another.
    ''' </summary>
    Public Function EchoQuestion(ByVal msg As String, ByVal buttons As MessageBoxButtons, Optional ByVal defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button2) As DialogResult _
        Implements IOperator.EchoQuestion
        Dim fExcelEventsIsShut As Boolean = False
        Dim rslt As DialogResult
        Try
            fExcelEventsIsShut = StartPendingExcelEvents()
        Catch ex As Exception
            MsgBox(ex.Message)
            StopPendingExcelEvents()
        End Try
        '隐藏鼠标 强制显示 并重置计数器 防止消息对话框遮蔽
        Cursor.Hide()
        Cursor.Show()
        rslt = MyMessageBox.EchoMsg(msg, buttons, defaultButton)
        If fExcelEventsIsShut Then
            StopPendingExcelEvents()
        End If
        Return rslt
    End Function

    ''' <summary>
    ''' Opens the path through the active workbook's FollowHyperlink with alerts muted. On Error
    ''' Resume Next lets every failure fall through to the checks below.
    ''' </summary>
    Public Sub shellDoc(ByVal path As String) Implements IOperator.shellDoc

        On Error Resume Next
        Dim blnAlerts As Boolean = m_oXl.DisplayAlerts
        If blnAlerts Then m_oXl.DisplayAlerts = False
        With m_oXl.ActiveWorkbook
            .FollowHyperlink(path)
        End With

#If Debug <> 1 Then
        ' In non-Debug builds, any error except the single code tested here falls back to the
        ' Windows Open With dialog, which rundll32 shows through shell32's OpenAs_RunDLL entry.
        ' The error is cleared first so it does not linger.
        If Err.Number Then
            Dim blnOpenAs As Boolean = Not Err.Number = -2147467260
            Err.Clear()
            If blnOpenAs Then
                Dim MySpace As String
                Dim MyPath As String
                Dim CompletePath As String
                Dim y As Integer

                ' GetSystemDirectory fills a 260-character buffer and returns the number of
                ' characters written, so Left keeps only the real path, which becomes
                ' ShellExecute's working directory.
                MySpace = Space(260)
                y = GetSystemDirectory(MySpace, Len(MySpace))
                MyPath = Left(MySpace, y)
                CompletePath = "RUNDLL32.EXE"
                ShellExecute(0, vbNullString, CompletePath, "shell32.dll,OpenAs_RunDLL " + path, MyPath, 1)
            End If
        End If
#End If
        ' Only turns alerts back on when they were on at entry, so a caller that had them off
        ' keeps them off.
        If blnAlerts Then m_oXl.DisplayAlerts = True

    End Sub

    ''' <summary>
    ''' Each argument is optional in effect: a non-numeric Orientation or BlackAndWhite, or an empty
    ''' Margin or PaperSize, leaves that setting as it is. A property is written only when the new
    ''' value differs, and events stay off while the writes happen.
    ''' </summary>
    Public Sub refreshExcelPageSetup(ByVal Orientation As String, ByVal Margin As String, ByVal BlackAndWhite As String, ByVal PaperSize As String) Implements IOperator.refreshExcelPageSetup

        m_oXl.EnableEvents = False
        Dim _sh As Excel.Worksheet = TryCast(m_oXl.ActiveSheet, Excel.Worksheet)
        Dim _pageSetup As Excel.PageSetup = _sh.PageSetup
        If IsNumeric(Orientation) Then
            If _pageSetup.Orientation <> CInt(Orientation) Then
                _pageSetup.Orientation = CInt(Orientation)
            End If
        End If
        If Len(Margin) > 0 Then
            ' Margin needs at least four "|"-separated parts in the order left, top, right,
            ' bottom, for example "36|54|36|54". VB converts each string part to a number for the
            ' compare and the assignment.
            Dim arr = Split(Margin, "|")
            If _pageSetup.LeftMargin <> arr(0) Then _pageSetup.LeftMargin = arr(0)
            If _pageSetup.TopMargin <> arr(1) Then _pageSetup.TopMargin = arr(1)
            If _pageSetup.RightMargin <> arr(2) Then _pageSetup.RightMargin = arr(2)
            If _pageSetup.BottomMargin <> arr(3) Then _pageSetup.BottomMargin = arr(3)
        End If
        If IsNumeric(BlackAndWhite) Then
            ' CBool of a numeric string gives False for "0" and True for any other number, for
            ' example "1".
            If _pageSetup.BlackAndWhite <> CBool(BlackAndWhite) Then
                _pageSetup.BlackAndWhite = CBool(BlackAndWhite)
            End If
        End If

        If Not String.IsNullOrEmpty(PaperSize) Then
            ' A size the sheet rejects, or a value CInt cannot convert, makes the assignment
            ' throw, and the sheet then falls back to A4.
            If _pageSetup.PaperSize <> PaperSize Then
                Try
                    _pageSetup.PaperSize = CInt(PaperSize)
                Catch ex As Exception
                    _pageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
                End Try
            End If
        End If
        _pageSetup = Nothing

        m_oXl.EnableEvents = True
    End Sub

    ''' <summary>
    ''' 检查当前的纸张尺寸是否支持
    ''' </summary>
    ''' <param name="pageSize"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsSupportPaperSize(ByVal pageSize As Excel.XlPaperSize) As Boolean
        ' Probes support by setting the requested size and then restoring the old one. Any
        ' exception, including an active sheet that is not a worksheet, returns False. When the
        ' call succeeds, the page setup is left as it was.
        Try
            Dim current As Excel.XlPaperSize
            Dim sh As Excel.Worksheet = TryCast(m_oXl.ActiveSheet, Excel.Worksheet)
            current = sh.PageSetup.PaperSize
            sh.PageSetup.PaperSize = pageSize
            sh.PageSetup.PaperSize = current
        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    Public Function InputBox(ByVal prompt As String, ByVal title As String, ByVal defaultValue As String) As String
        Dim vaRtn As Object
        ' Excel's InputBox returns Boolean False on Cancel, so that case becomes an empty string
        ' and any other reply becomes its text.
        vaRtn = m_oXl.Application.InputBox(prompt, title, defaultValue)
        If TypeOf (vaRtn) Is Boolean Then
            Return ""
        Else
            Return vaRtn.ToString()
        End If
    End Function

    ''' <summary>
    ''' Type 8 makes Excel's InputBox return a Range the user selects. The ByRef address receives
    ''' "SheetName!" plus the range's absolute address, or "" when the user cancels.
    ''' </summary>
    Sub OpenCellSelector(ByRef address As String) Implements IOperator.OpenCellSelector

        Dim vaRtn As Object
        vaRtn = m_oXl.Application.InputBox(ResourceExternal.LoadResString("R40720"), Type:=8)
        If TypeOf (vaRtn) Is Boolean Then
            address = ""
        Else
            With (TryCast(vaRtn, Excel.Range))
                address = .Worksheet.Name + "!" + .Address()
            End With


        End If

    End Sub

    ''' <summary>
    ''' Passes all arguments, including the ByRef ones, straight to modGetWebContent, so its results
    ''' come back through webNode and errMsg.
    ''' </summary>
    Function tmp_createWebContent(ByRef webNode As String, ByVal sBk As String, ByVal tabs As String, Optional ByVal sPath As String = "", Optional ByRef errMsg As String = "") As Boolean Implements IOperator.tmp_createWebContent
        Return modGetWebContent.tmp_createWebContent(webNode, sBk, tabs, sPath, errMsg)
    End Function

    ''' <summary>
    ''' 将一个数组写入excel，并将含超链接的单元格设置超链接
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <param name="shNames">sheet名称数组</param>
    ''' <param name="data">
    ''' 按照名称数组顺序，依次是：
    ''' 1.表格数据
    ''' 2.单元格值类型（通常对电话号码和邮箱设为文本，其它设空）
    ''' 3.含超链接的单元格数据集合（为dictionary，key:单元格索引如10_2，value：超链接地址，单元格：值）
    ''' </param>
    ''' <remarks></remarks>
    Sub ExportExl(ByVal fileName As String, ByVal shNames As Object, ByVal data As Object) Implements IOperator.ExportExl

        ' data is a flat array of triples, one per sheet: a 2-D value array, a 1-D column-type
        ' array and a link dictionary. shNames(k) names sheet k+1. With six elements, tmpIdx takes
        ' 1 and 4, giving two sheets.
        Dim eachSheetData, eachSheetDataType As Array
        Dim eachSheetLinkets As Dictionary(Of String, String)
        Dim fRow, fCol As Integer
        Dim sCode As String
        ' This lowercased folder plus a backslash is cut out of each lowercased link target, so
        ' links inside the output folder become relative to the saved file.
        Dim dir_ As String = Path.GetDirectoryName(fileName).ToLower + "\"
        Dim idx, maxRow, maxCol, iSheet As Integer
        Dim rng As Excel.Range = Nothing
        Dim newsh As Excel.Worksheet = Nothing
        Dim ds As Array = data
        Dim newb As Excel.Workbook = Nothing
        m_oXl.EnableEvents = False
        Try
        newb = m_oXl.Workbooks.Add
        Dim _shCount As Integer = newb.Worksheets.Count
        ' The default sheets after the first are hidden and then shown again one by one as data
        ' fills them, so unused defaults stay hidden. Extra sheets are added after the previous
        ' one.
        If _shCount > 1 Then
            For idx = 2 To _shCount
                CType(newb.Worksheets(idx), Excel.Worksheet).Visible = Excel.XlSheetVisibility.xlSheetHidden
            Next
        End If
        iSheet = 0
        Dim rngW As Excel.Range = Nothing
        For tmpIdx = 1 To ds.Length - 1 Step 3
            iSheet = iSheet + 1
            If iSheet > newb.Worksheets.Count Then
                newsh = newb.Worksheets.Add(After:=newb.Worksheets(iSheet - 1))
            Else
                newsh = newb.Worksheets(iSheet)
                newsh.Visible = Excel.XlSheetVisibility.xlSheetVisible
            End If

            newsh.Name = shNames(iSheet - 1)
            eachSheetData = ds(tmpIdx - 1)
            eachSheetDataType = ds(tmpIdx)
            eachSheetLinkets = ds(tmpIdx + 1)
            ' Columns flagged "1" get the text format "@" before any values are written, so Excel
            ' keeps the values as typed instead of converting them.
            For fCol = 1 To UBound(eachSheetDataType, 1)
                If eachSheetDataType(fCol) = "1" Then '文本列
                    CType(newsh.Columns(fCol), Excel.Range).NumberFormatLocal = "@"
                End If
            Next

            ' The value array is 1-based, so its upper bounds are the row and column counts of the
            ' block written from A1.
            maxRow = UBound(eachSheetData, 1)
            maxCol = UBound(eachSheetData, 2)
            rngW = newsh.Range(newsh.Cells(1, 1), newsh.Cells(maxRow, maxCol))
            rngW.Value2 = eachSheetData

            If Not eachSheetLinkets Is Nothing AndAlso eachSheetLinkets.Count > 0 Then
                For fRow = 1 To maxRow
                    For fCol = 1 To maxCol
                        If Not String.IsNullOrEmpty(eachSheetData(fRow, fCol)) Then
                            sCode = eachSheetData(fRow, fCol)
                            ' Lookup keys depend on the value. A value starting with "P" or "L" is
                            ' used as is. Any other value gets a row-2 and column-1 prefix: "abc"
                            ' in row 5, column 3 becomes "3_2_abc".
                            If Not sCode.StartsWith("P") AndAlso Not sCode.StartsWith("L") Then
                                sCode = CStr(fRow - 2) + "_" + CStr(fCol - 1) + "_" + sCode
                            End If
                            If eachSheetLinkets.ContainsKey(sCode) Then
                                rng = newsh.Cells(fRow, fCol)
                                ' For a merged cell, the hyperlink covers the whole merge area,
                                ' anchored at its top-left cell.
                                If Not isSingleCell_(rng) Then
                                    rng = CType(rng.Cells(1, 1), Excel.Range).MergeArea
                                End If
                                addLinkByCell(newsh, rng, eachSheetLinkets.Item(sCode).ToLower.Replace(dir_, ""), , True, True)
                            End If
                        End If
                    Next
                Next

            End If

        Next

        If My.Computer.FileSystem.FileExists(fileName) Then
            My.Computer.FileSystem.DeleteFile(fileName)
        End If

        ' The last saveBook argument is 0 for a name ending in ".xls" or ".esd", compared
        ' case-insensitively, and 1 for any other name. Any existing file was deleted just before.
        saveBook("", fileName, , , , IIf(LCase(Right(fileName, 4)) = ".xls" OrElse LCase(Right(fileName, 4)) = ".esd", 0, 1))
        Finally
        ' Closing with False discards whatever saveBook did not write, and events come back on
        ' even when an error occurred.
        If Not newb Is Nothing Then
            newb.Close(False)
        End If
        m_oXl.EnableEvents = True
        End Try
        newb = Nothing
        newsh = Nothing
        If IsArray(eachSheetDataType) Then eachSheetDataType = Nothing
        If IsArray(eachSheetData) Then eachSheetData = Nothing


    End Sub

    ''' <summary>
    ''' 将一个数组写入excel，并将含超链接的单元格设置超链接
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <param name="shName">sheet名称</param>
    ''' <param name="iSheet">写入sheet的索引值</param>
    ''' <param name="data">
    ''' 按照名称数组顺序，依次是：
    ''' 1.表格数据
    ''' 2.单元格值类型（通常对电话号码和邮箱设为文本，其它设空）
    ''' 3.含超链接的单元格数据集合（为dictionary，key:单元格索引如10_2，value：超链接地址，单元格：值）
    ''' </param>
    ''' <param name="iStartRowIndex"></param>
    ''' <remarks></remarks>
    Sub ExportExl2(ByVal fileName As String, ByVal shName As String, ByVal iSheet As Integer, ByVal data As Object, Optional ByVal iStartRowIndex As Integer = 0) Implements IOperator.ExportExl2

        ' Writes one sheet per call. Each data triple is laid out like ExportExl's, and the blocks
        ' are stacked down the sheet starting at iStartRowIndex.
        Dim eachSheetData, eachSheetDataType As Array
        Dim eachSheetLinkets As Dictionary(Of String, String)
        Dim fRow, fCol As Integer
        Dim dir_ As String = Path.GetDirectoryName(fileName).ToLower + "\"
        Dim maxRow, maxCol As Integer
        Dim rng As Excel.Range = Nothing
        Dim newsh As Excel.Worksheet = Nothing
        Dim ds As Array = data
        Dim newb As Excel.Workbook = Nothing
        Dim rngW As Excel.Range = Nothing
        m_oXl.EnableEvents = False
        Try

        ' Only the first call, with row 1 and sheet 1, deletes any old file and starts a new
        ' workbook. Every other call, including the default row index of 0, opens the existing
        ' file, so that file must already exist.
        If iStartRowIndex = 1 And iSheet = 1 Then

            If My.Computer.FileSystem.FileExists(fileName) Then
                My.Computer.FileSystem.DeleteFile(fileName)
            End If
            newb = m_oXl.Workbooks.Add

            Dim _shCount As Integer = newb.Worksheets.Count
            If _shCount > 1 Then
                For idx = 2 To _shCount
                    CType(newb.Worksheets(idx), Excel.Worksheet).Visible = Excel.XlSheetVisibility.xlSheetHidden
                Next
            End If

        Else
            newb = m_oXl.Workbooks.Open(fileName)
        End If

        ' Worksheets.Add needs sheet iSheet-1 to exist, so iSheet can be at most one past the
        ' current count.
        If iSheet > newb.Worksheets.Count Then
            newsh = newb.Worksheets.Add(After:=newb.Worksheets(iSheet - 1))
        Else
            newsh = newb.Worksheets(iSheet)
            newsh.Visible = Excel.XlSheetVisibility.xlSheetVisible
        End If

        newsh.Name = shName

        For tmpIdx = 1 To ds.Length - 1 Step 3
            eachSheetData = ds(tmpIdx - 1)
            eachSheetDataType = ds(tmpIdx)
            eachSheetLinkets = ds(tmpIdx + 1)
            For fCol = 1 To UBound(eachSheetDataType, 1)
                ' Here any non-empty type that CBool reads as True marks a text column, such as
                ' "1" or "True".
                If Not String.IsNullOrEmpty(eachSheetDataType(fCol)) AndAlso CBool(eachSheetDataType(fCol)) Then '文本列
                    CType(newsh.Columns(fCol), Excel.Range).NumberFormatLocal = "@"
                End If
            Next

            maxRow = UBound(eachSheetData, 1)
            maxCol = UBound(eachSheetData, 2)
            ' With a start row of 1 and 10 data rows, the block fills rows 1 to 10 and the next
            ' block starts at row 11.
            rngW = newsh.Range(newsh.Cells(iStartRowIndex, 1), newsh.Cells(iStartRowIndex + maxRow - 1, maxCol))
            rngW.Value2 = eachSheetData

            If Not eachSheetLinkets Is Nothing AndAlso eachSheetLinkets.Count > 0 Then
                For fRow = 1 To maxRow
                    For fCol = 1 To maxCol
                        If Not String.IsNullOrEmpty(eachSheetData(fRow, fCol)) Then
                            ' Unlike ExportExl, the raw cell value is the dictionary key here,
                            ' with no position prefix.
                            If eachSheetLinkets.ContainsKey(eachSheetData(fRow, fCol)) Then
                                rng = newsh.Cells(fRow - 1 + iStartRowIndex, fCol)
                                If Not isSingleCell_(rng) Then
                                    rng = CType(rng.Cells(1, 1), Excel.Range).MergeArea
                                End If
                                ' A link is added only if its target file exists. Otherwise the
                                ' cell's text is replaced by the dictionary value.
                                If IO.File.Exists(eachSheetLinkets(eachSheetData(fRow, fCol))) Then
                                    addLinkByCell(newsh, rng, eachSheetLinkets.Item(eachSheetData(fRow, fCol)).ToLower.Replace(dir_, ""), , True, True)
                                Else
                                    rng.Value2 = eachSheetLinkets.Item(eachSheetData(fRow, fCol))
                                End If

                            End If
                        End If
                    Next
                Next
            End If

            iStartRowIndex = iStartRowIndex + maxRow
        Next

        newsh.Columns.AutoFit()

        saveBook("", fileName, , , , IIf(LCase(Right(fileName, 4)) = ".xls" OrElse LCase(Right(fileName, 4)) = ".esd", 0, 1))

        Finally
        If Not newb Is Nothing Then
            newb.Close(False)
        End If
        m_oXl.EnableEvents = True
        End Try
        rngW = Nothing
        newsh = Nothing
        newb = Nothing
        If IsArray(ds) Then ds = Nothing
        If IsArray(eachSheetData) Then eachSheetData = Nothing
        If IsArray(eachSheetDataType) Then eachSheetDataType = Nothing

    End Sub

    ''' <summary>
    ''' Opens the file and puts thin solid borders on the active sheet's used range. Excel 2013 or
    ''' later prints the active workbook directly, and older versions run the workbook macro
    ''' "printBook".
    ''' </summary>
    Sub PrintBook2(ByVal fileName As String) Implements IOperator.PrintBook2
        Dim b As Excel.Workbook = m_oXl.Workbooks.Open(fileName)
        Try
        b.ActiveSheet.UsedRange.Borders.LineStyle = 1 '设实线
        b.ActiveSheet.UsedRange.Borders.Weight = 2
        If g_bEqualOrGreaterExcel2013 Then
            m_oXl.ActiveWorkbook.PrintOut()
        Else
            m_oXl.Run("printBook", "")
        End If

        Finally
        ' Closing without saving prints the borders but never stores them in the file.
        If Not b Is Nothing Then
            b.Close(False)
        End If
        End Try
        b = Nothing

    End Sub
End Class
