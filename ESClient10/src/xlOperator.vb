' Wraps the running Excel or WPS application object m_oXl behind IOperator, so callers can read
' and write the active workbook's cells, sheets, selection and window handle using 1-based sheet
' indexes, rows and columns. Single-cell accessors resolve a merged block to its top-left cell,
' because Excel keeps a merged block's value and lock state there. Several calls work in pairs
' through shared fields: AutoCalStop must run before AutoCalStart restores the calculation mode,
' CacheActiveCell before CachedActiveCellReselect, and StopPendingExcelEvents ends the polling
' loop in DoPendingExcelEvents. Focus changes go through the private SetRangeFocus, which skips
' hidden sheets and swallows errors.
Imports Microsoft.Office.Interop
Imports ESCore3

Partial Public Class xlOperator
    Inherits System.Runtime.InteropServices.StandardOleMarshalObject
    Implements IOperator

    ''' <summary>
    ''' Fixed GUID strings for the class, its interface and its event interface; changing them
    ''' changes the identity that COM clients see.
    ''' </summary>
    Public Const ClassId As String = "b7b776c8-856b-4584-acf6-f167bdefdd3e"
    Public Const InterfaceId As String = "85555649-2043-4811-aa3a-27ea15f0e1a5"
    Public Const EventsId As String = "9cab79e6-05cb-476f-9c5f-abc9e58690e7"
    Public Event ButtonClick(ByVal para As String)
    Public Event afterLogout()
    Public Event OnPasteVOnly()

    ''' <summary>
    ''' Multiplying a pixel count by this 0.75 factor gives points, for example 20 pixels times 0.75
    ''' gives 15 points.
    ''' </summary>
    Const cstPiexl2Point As Double = 3 / 4

    'ESWpsFunc
    Private oFaceId2IcoMapWps As New Dictionary(Of Integer, String) From {{586, "TableInsert"}, {501, "FrameCreateLeft"}, _
                                                                          {523, "CreateDiagram"}, {215, "TableOfContentsUpdate"}, _
                                                                          {1048, "MacroConditions"}, {4, "FilePrint"}}

    Private m_oCacheFormulas As Dictionary(Of String, Object)

    Private m_oWorkSectionPromptStyle As WorkSectionPromptStyle = Nothing
    Dim m_oMenus As Hashtable = New Hashtable
    Private m_cNewVal As New Collection
    Private m_oXml As New System.Xml.XmlDocument



    Private iD As Object = Nothing
    Private id1 As Object = Nothing

    Private listId As Object = Nothing
    Private listId1 As Object = Nothing

    Private m_sPopupTag As String() = {"Tool_", "ToolPrev_", "ToolList_", "ToolListPrev_"}

    Private Const kAddinName As String = "EsXlFunc.MyFunctions"


    Private m_xlAppAttr_old As CESxlType_AppAttr
    ''' <summary>
    ''' Returned unchanged by IsPassEvent.
    ''' </summary>
    Private m_bPassEvent As Boolean = False
    Private m_bScreenUpdating As Boolean = True
    Private m_bDisplayAlerts As Boolean = True
    Private m_bWorkbookProtected As Boolean = False
    Private m_arrTableValsCache(,) As Object '新旧为保持兼容 原有故事版里的一个工作表事件里的快照
    Private m_oCachedActiveCell As Excel.Range = Nothing
    Private m_oShapeHashtable As New Hashtable 'key 为workbook.fullname+sheetname,value 为 shape的集合，是个hashtable

    Private m_bEnableCalculation As Boolean = True 'EnableCalculation
    Private m_iCalculationVaL As Integer = Excel.XlCalculation.xlCalculationAutomatic 'EnableCalculation
    Private m_bEnableExcel As Boolean = True
    Private m_bInvalidatingMenu As Boolean ' InvlidateMenu 
    ''' <summary>
    ''' DoPendingExcelEvents keeps looping while this is True, and StopPendingExcelEvents clears it.
    ''' </summary>
    Private m_bInPendingExcelEvents As Boolean = False

    Private m_oCellStyleCache As MyCellStyleOfLinkCell
    Private m_sProtectBookPwd As String = ""

    ''' <summary>
    ''' Holds -1 until AutoCalStop saves a mode, and AutoCalStart treats -1 as nothing to restore.
    ''' </summary>
    Private m_iXlCalculation As Integer = -1 ' 还原的值

    Private m_oFillPromptStyleCache As New Dictionary(Of String, Tuple(Of String, MyCellStyleOfFillPromptCell))

    Private Const cstControlPrekey As String = "ESControl_"
    Private Const cstFormControlEvent As String = "FormControlEvent"

    ''' <summary>
    ''' Both declarations use the ANSI entry points, so string arguments are marshalled as ANSI.
    ''' </summary>
    Private Declare Ansi Function GetSystemDirectory Lib "kernel32" Alias "GetSystemDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    Private Declare Ansi Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer


    ''' <summary>
    ''' Runs the workbook macro named DoPendingExcelEvents through Application.Run and returns True
    ''' whether or not the macro call throws.
    ''' </summary>
    Public Function StartPendingExcelEvents() As Boolean Implements IOperator.StartPendingExcelEvents
        Try
            m_oXl.Run("DoPendingExcelEvents")
        Catch
            Return True
        End Try
        Return True
    End Function
    Public Sub StopPendingExcelEvents() Implements IOperator.StopPendingExcelEvents
        m_bInPendingExcelEvents = False
    End Sub
    ''' <summary>
    ''' 处理完后才返回
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DoPendingExcelEvents()
        ' Blocks the calling thread and polls once per second, and the loop only ends at the next
        ' check after the flag is cleared.
        Do While m_bInPendingExcelEvents
            m_oXl.Run("DoPendingExcelEvents")
            System.Threading.Thread.Sleep(1000)
        Loop
    End Sub

    ''' <summary>
    ''' Returns 0 when no application is attached. Before Excel 2013 the application's Hwnd is used;
    ''' from 2013 on, the handle comes from FindWindow with the XLMAIN window class and the
    ''' application's current caption.
    ''' </summary>
    Public Function MyHwnd() As Integer Implements IOperator.MyHwnd
        If (m_oXl Is Nothing) Then
            Return 0
        End If
        If (Not g_bEqualOrGreaterExcel2013) Then
            Return m_oXl.Hwnd
        End If
        Dim sClassName As String = "XLMAIN"
        Dim hWndMain As IntPtr = NativeMethods.FindWindow(sClassName, m_oXl.Caption)
        Return CInt(hWndMain)

    End Function
    Public Function Hwnd() As Integer Implements IOperator.Hwnd
        Return m_oXl.Hwnd
    End Function

    Public ReadOnly Property ActiveWorkbook As Object Implements IOperator.ActiveWorkbook
        Get
            Return m_oXl.ActiveWorkbook
        End Get
    End Property

    ''' <summary>
    ''' Returns an empty string instead of failing when no workbook is active; ActiveWorkbookName
    ''' below follows the same rule.
    ''' </summary>
    Public ReadOnly Property ActiveWorkbookFullName As String Implements IOperator.ActiveWorkbookFullName
        Get
            If m_oXl.ActiveWorkbook Is Nothing Then
                Return ""
            End If
            Return m_oXl.ActiveWorkbook.FullName
        End Get
    End Property

    Public ReadOnly Property ActiveWorkbookName As String Implements IOperator.ActiveWorkbookName
        Get
            If m_oXl.ActiveWorkbook Is Nothing Then
                Return ""
            End If
            Return m_oXl.ActiveWorkbook.Name
        End Get
    End Property

    Public ReadOnly Property WorkbooksCount As Integer Implements IOperator.WorkbooksCount
        Get
            Return m_oXl.Workbooks.Count
        End Get
    End Property

    Public ReadOnly Property IsPassEvent As Boolean Implements IOperator.IsPassEvent
        Get
            Return m_bPassEvent
        End Get
    End Property

    Public ReadOnly Property IsEqualOrGreaterExcel2007 As Boolean Implements IOperator.IsEqualOrGreaterExcel2007
        Get
            Return g_bEqualOrGreaterExcel2007
        End Get
    End Property

    Public ReadOnly Property IsWps As Boolean Implements IOperator.IsWps
        Get
            Return g_bIsWps
        End Get
    End Property

    Public ReadOnly Property IsEqualOrGreaterExcel2013 As Boolean Implements IOperator.IsEqualOrGreaterExcel2013
        Get
            Return g_bEqualOrGreaterExcel2013
        End Get
    End Property

    Public Property PassClose As Boolean Implements IOperator.PassClose
        Get
            Return g_bPassClose
        End Get
        Set(value As Boolean)
            g_bPassClose = value
        End Set
    End Property

    Public ReadOnly Property ActiveCell As Object Implements IOperator.ActiveCell
        Get
            ActiveCell = m_oXl.ActiveCell
        End Get
    End Property

    Public ReadOnly Property activeColumn As Integer Implements IOperator.activeColumn
        Get
            activeColumn = m_oXl.ActiveCell.Column
        End Get
    End Property

    Public ReadOnly Property activeRow As Integer Implements IOperator.activeRow
        Get
            activeRow = m_oXl.ActiveCell.Row
        End Get
    End Property

    ''' <summary>
    ''' DirectCast needs the active sheet to be a worksheet, so a chart sheet raises
    ''' InvalidCastException; activeSheetName's getter has the same precondition.
    ''' </summary>
    Public ReadOnly Property activeSheetId As Integer Implements IOperator.activeSheetId
        Get
            activeSheetId = DirectCast(m_oXl.ActiveSheet, Excel.Worksheet).Index
        End Get
    End Property
    ''' <summary>
    ''' The selection must be a Range (not a shape) for the cast to succeed, and the address is
    ''' returned in A1 style.
    ''' </summary>
    Public ReadOnly Property selection() As System.String Implements IOperator.selection
        Get
            Return CType(m_oXl.Selection, Excel.Range).Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes only the first cell of the active cell range.
    ''' </summary>
    Public Property value2() As Object Implements IOperator.value2
        Get
            Return CType(m_oXl.ActiveCell.Cells(1, 1), Excel.Range).Value2
        End Get
        Set(ByVal Value As Object)
            CType(m_oXl.ActiveCell.Cells(1, 1), Excel.Range).Value2 = Value
        End Set
    End Property



    ''' <summary>
    ''' Returns an empty string when no workbook is open.
    ''' </summary>
    Public ReadOnly Property ActivateWorkBook() As String Implements IOperator.ActivateWorkBook
        Get
            If m_oXl.Workbooks.Count = 0 Then Return ""
            Return m_oXl.ActiveWorkbook.Name
        End Get
    End Property

    Public ReadOnly Property Version() As String Implements IOperator.Version
        Get
            Return m_oXl.Version
        End Get
    End Property


    ''' <summary>
    ''' Returns {first row, first column, last row, last column, Locked of the top-left cell}, or
    ''' Nothing for a null range. For example, B3:D7 gives {3, 2, 7, 4, locked}, because the last
    ''' row is 3+5-1=7 and the last column is 2+3-1=4.
    ''' </summary>
    Public Function GetRangeProp(ByVal rng As Excel.Range) As Object() Implements IOperator.GetRangeProp
        If rng Is Nothing Then Return Nothing
        Dim oRetV(4) As Object
        With rng
            oRetV(0) = .Row
            oRetV(1) = .Column
            oRetV(2) = oRetV(0) + .Rows.Count - 1
            oRetV(3) = oRetV(1) + .Columns.Count - 1
            oRetV(4) = .Cells(1, 1).Locked
        End With
        Return oRetV
    End Function

    ''' <summary>
    ''' Widens the range using only its two corner cells: the block starts at the top-left of the
    ''' first cell's merge area and ends at the bottom-right of the last cell's merge area. For
    ''' example, B2:C3 with B2 inside merge A1:B2 and C3 inside merge C3:D5 gives A1:D5.
    ''' </summary>
    Public Function GetRangeOuterMergeArea(ByVal rng As Excel.Range) As Object Implements IOperator.GetRangeOuterMergeArea
        Dim c1 As Integer
        Dim r1 As Integer
        Dim c2 As Integer
        Dim r2 As Integer
        Dim rng2 As Excel.Range
        rng2 = rng.Cells(1, 1).MergeArea
        r1 = rng2.Row
        c1 = rng2.Column
        rng2 = rng.Cells(rng.Rows.Count, rng.Columns.Count).MergeArea
        r2 = rng2.Row + rng2.Rows.Count - 1
        c2 = rng2.Column + rng2.Columns.Count - 1
        With rng.Worksheet
            rng2 = .Range(.Cells(r1, c1), .Cells(r2, c2))
        End With
        Return rng2
    End Function

    ''' <summary>
    ''' The focused range is built from r1,c1 alone, so the result depends only on that cell and not
    ''' on r2 or c2.
    ''' </summary>
    Public Sub SetRangeFocus(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) Implements IOperator.SetRangeFocus
        Dim rng As Excel.Range
        Dim ws As Excel.Worksheet
        ws = TryCast(m_oXl.ActiveWorkbook.Worksheets(sheetId), Excel.Worksheet)
        rng = ws.Range(ws.Cells(r1, c1), ws.Cells(r1, c1))
        If Not rng Is Nothing Then
            SetRangeFocus(rng)
        End If
    End Sub

    ''' <summary>
    ''' Starts from True and returns False only when the sheet is fully visible and neither the row
    ''' nor the column of cell r1,c1 is hidden, so a hidden or very hidden sheet always counts as
    ''' hidden.
    ''' </summary>
    Public Function IsRngHidden(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) As Boolean Implements IOperator.IsRngHidden
        Dim rng As Excel.Range
        Dim b As Boolean = True
        Dim ws As Excel.Worksheet

        ws = TryCast(m_oXl.ActiveWorkbook.Worksheets(sheetId), Excel.Worksheet)
        If ws.Visible = Excel.XlSheetVisibility.xlSheetVisible Then
            rng = ws.Range(ws.Cells(r1, c1), ws.Cells(r1, c1))
            If (Not rng.EntireRow.Hidden And Not rng.EntireColumn.Hidden) Then
                b = False
            End If
        End If
        Return b
    End Function

    '将rng设为焦点
    Private Sub SetRangeFocus(ByVal rng As Excel.Range)
        Try
            If rng Is Nothing Then Exit Sub
            If rng.Worksheet.Visible <> Excel.XlSheetVisibility.xlSheetVisible Then
            Else
                If rng.Worksheet.Index <> (TryCast(m_oXl.ActiveSheet, Excel.Worksheet)).Index Then
                    rng.Worksheet.Activate()
                End If
                If m_oXl.ActiveCell Is Nothing OrElse String.Compare(rng.Address(), m_oXl.ActiveCell.Address(), True) <> 0 Then
                    rng.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    '判断是否为单个单元格
    Public Function IsSingleCell(ByVal rng As Excel.Range) As Boolean Implements IOperator.IsSingleCell
        ' True when the first and last cells share one merge area, meaning the range is a single
        ' cell or lies inside one merged block. Merged A1:B2 compares $a$1:$b$2 with itself and
        ' gives True, while unmerged A1:A2 compares $a$1 with $a$2 and gives False.
        Return LCase(rng.Cells(1, 1).MergeArea.Address()) = LCase(rng.Cells(rng.Rows.Count, rng.Columns.Count).MergeArea.Address())
    End Function

    ''' <summary>
    ''' Reading through MergeArea.Cells(1,1) means any cell inside a merged block returns the
    ''' block's value; setValue2 writes through the same top-left cell.
    ''' </summary>
    Public Function getValue2(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer) As Object Implements IOperator.getValue2
        Dim rng As Excel.Range
        Dim ws As Excel.Worksheet
        ws = TryCast(m_oXl.ActiveWorkbook.Worksheets(sheetId), Excel.Worksheet)
        rng = ws.Cells(r1, c1)
        Return (TryCast(rng.MergeArea.Cells(1, 1), Excel.Range)).Value2
    End Function

    Public Sub setValue2(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal value As Object) Implements IOperator.setValue2
        Dim rng As Excel.Range
        Dim ws As Excel.Worksheet
        ws = TryCast(m_oXl.ActiveWorkbook.Worksheets(sheetId), Excel.Worksheet)
        rng = ws.Cells(r1, c1)
        TryCast(rng.MergeArea.Cells(1, 1), Excel.Range).Value2 = value
    End Sub

    ''' <summary>
    ''' Excel's Value2 gives a scalar for a single cell and a 1-based two-dimensional array
    ''' otherwise, and merged blocks are not redirected here.
    ''' </summary>
    Public Function getValue2(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) As Object Implements IOperator.getValue2
        Dim rng As Excel.Range
        Dim ws As Excel.Worksheet
        ws = TryCast(m_oXl.ActiveWorkbook.Worksheets(sheetId), Excel.Worksheet)
        rng = ws.Range(ws.Cells(r1, c1), ws.Cells(r2, c2))
        Return rng.Value2
    End Function

    Public Function GetCellLock(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer) As Boolean Implements IOperator.GetCellLock
        Dim rng As Excel.Range
        Dim ws As Excel.Worksheet
        ws = TryCast(m_oXl.ActiveWorkbook.Worksheets(sheetId), Excel.Worksheet)
        rng = TryCast(ws.Cells(r1, c1).MergeArea.Cells(1, 1), Excel.Range)
        Return rng.Locked

    End Function

    ''' <summary>
    ''' The setter uses On Error Resume Next, so an unknown sheet name leaves the active sheet
    ''' unchanged without raising an error.
    ''' </summary>
    Public Property activeSheetName As String Implements IOperator.activeSheetName
        Get
            activeSheetName = DirectCast(m_oXl.ActiveSheet, Excel.Worksheet).Name
        End Get
        Set(ByVal Value As String)
            On Error Resume Next
            m_oXl.ActiveWorkbook.Sheets(Value).Activate()
        End Set
    End Property

    ''' <summary>
    ''' Exposes the inverse of Workbook.Saved, so setting False marks the workbook as saved and
    ''' Excel will not prompt about unsaved changes when it closes.
    ''' </summary>
    Public Property changed As Boolean Implements IOperator.changed
        Get
            Return Not m_oXl.ActiveWorkbook.Saved
        End Get
        Set(ByVal Value As Boolean)
            ' Saved is written only when it differs from the negation of the requested value.
            If (m_oXl.ActiveWorkbook.Saved <> (Not Value)) Then m_oXl.ActiveWorkbook.Saved = Not Value
        End Set
    End Property

    Public ReadOnly Property sheetCount As Integer Implements IOperator.sheetCount
        Get
            Return m_oXl.ActiveWorkbook.Worksheets.Count
        End Get
    End Property

    ''' <summary>
    ''' Returns an empty string when no workbook is active or the index is outside 1 to the count of
    ''' the Worksheets collection, which excludes chart sheets.
    ''' </summary>
    Public ReadOnly Property sheetName(ByVal sheetId As Integer) As String Implements IOperator.sheetName
        Get
            If m_oXl.ActiveWorkbook Is Nothing Then Return ""
            If (sheetId <= 0) Then Return ""
            If (sheetId > m_oXl.ActiveWorkbook.Worksheets.Count) Then Return ""
            Return (DirectCast(m_oXl.ActiveWorkbook.Worksheets(sheetId), Excel.Worksheet)).Name
        End Get
    End Property

    ''' <summary>
    ''' Scans the worksheets in order and returns the 1-based index of the first exact name match,
    ''' or 0 when there is no workbook, the name is empty, or nothing matches.
    ''' </summary>
    Public ReadOnly Property sheetId(ByVal sheetName As String) As Integer Implements IOperator.sheetId
        Get
            Dim i, n As Integer
            If m_oXl.ActiveWorkbook Is Nothing Then Return 0
            If String.IsNullOrEmpty(sheetName) Then Return 0
            n = Me.sheetCount
            For i = 1 To n
                If (DirectCast(m_oXl.ActiveWorkbook.Worksheets(i), Excel.Worksheet)).Name = sheetName Then Return i
            Next
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' True only when the selection is a Range whose first hyperlink has an empty Address, which is
    ''' how Excel stores a link to a place inside the workbook through SubAddress.
    ''' </summary>
    Public ReadOnly Property hasLink As Boolean Implements IOperator.hasLink
        Get
            Dim b As Boolean
            If (TypeOf (m_oXl.Selection) IsNot Excel.Range) Then Return False
            With CType(m_oXl.Selection, Excel.Range)
                b = (.Hyperlinks.Count > 0)
                If b Then b = (.Hyperlinks(1).Address = "")
            End With
            Return b
        End Get
    End Property

    ''' <summary>Whether a picture stands on the active cell (its top left corner there).</summary>
    Public Function ActiveCellHasPic() As Boolean
        ' Every kind of shape counts, not only pictures, and only the row and column of each
        ' shape's TopLeftCell are compared with those of the active cell.
        Dim c As Excel.Range = m_oXl.ActiveCell
        Return CType(m_oXl.ActiveSheet, Excel.Worksheet).Shapes.Cast(Of Excel.Shape).Any(Function(p) p.TopLeftCell.Row = c.Row AndAlso p.TopLeftCell.Column = c.Column)
    End Function


    ''' <summary>
    ''' When the mode is already manual, nothing is saved, so m_iXlCalculation keeps its earlier
    ''' value or -1. Example: in automatic mode (-4105) the value -4105 is stored and the mode
    ''' becomes manual (-4135), then AutoCalStart sees -4105 differ from -4135 and restores it.
    ''' </summary>
    Public Sub AutoCalStop() Implements IOperator.AutoCalStop
        If m_oXl.Application.Calculation = Excel.XlCalculation.xlCalculationManual Then Exit Sub
        m_iXlCalculation = m_oXl.Application.Calculation
        m_oXl.Application.Calculation = Excel.XlCalculation.xlCalculationManual
    End Sub
    Public Sub AutoCalStart() Implements IOperator.AutoCalStart
        Try
            If m_iXlCalculation = -1 OrElse m_iXlCalculation = m_oXl.Application.Calculation Then Exit Sub
            m_oXl.Application.Calculation = m_iXlCalculation
            ' WPS also gets a full recalculation after the mode is restored.
            If g_bIsWps Then
                m_oXl.Application.CalculateFull()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when Excel's Interactive flag actually changes. If the cached state
    ''' already equals the request, Excel is not touched, even if its flag was changed elsewhere.
    ''' After setting, the flag is read back so the cache holds what Excel accepted.
    ''' </summary>
    Public Function EnableExcel(ByVal enable As Boolean) As Boolean Implements IOperator.EnableExcel
        If m_bEnableExcel = enable Then Return False
        If m_oXl.Interactive = enable Then
            m_bEnableExcel = enable
            Return False
        Else
            m_oXl.Interactive = enable
            m_bEnableExcel = m_oXl.Interactive
            Return True
        End If
    End Function

    ''' <summary>
    ''' 先缓存激话单元格，后缓存的覆盖先缓存的
    ''' </summary>
    Public Sub CacheActiveCell() Implements IOperator.CacheActiveCell
        ' Stores a reference to the Range, which is not cleared by CachedActiveCellReselect, so
        ' one cache can be reselected more than once.
        m_oCachedActiveCell = m_oXl.ActiveCell
    End Sub
    ''' <summary>
    ''' 根据缓存重新选择
    ''' </summary>
    Public Sub CachedActiveCellReselect() Implements IOperator.CachedActiveCellReselect
        If m_oCachedActiveCell Is Nothing Then Exit Sub
        SetRangeFocus(m_oCachedActiveCell)
    End Sub
End Class
