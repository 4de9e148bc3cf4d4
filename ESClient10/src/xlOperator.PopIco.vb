' Places small picture icons beside worksheet cells, routes clicks on shapes back into the COM
' add-in, caches and restores cell formulas, and pastes into merged selections. bindShapeClick
' generates a VBA macro and points each shape's OnAction at it, passing the sheet index and the
' shape name. AddPopIco and RemovePopIco create and delete pictures by name on a sheet chosen by
' its 1-based index. CacheFormulas fills the shared m_oCacheFormulas dictionary, and
' RecoverFormulas consumes it once, clearing it before writing, so a fresh cache is needed before
' each recovery. GetActCellPos converts the active cell's merged area from points to screen
' pixels.
Imports System.Drawing
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class xlOperator
    Inherits System.Runtime.InteropServices.StandardOleMarshalObject
    Implements IOperator

    ''' <summary>
    ''' Builds the text of a macro that fetches the add-in object through Application.COMAddIns and
    ''' calls its ShapeAction with the sheet index and shape name. It then hands that text to
    ''' MakeFormControlEventMethod under the name ES_ShapeAction.
    ''' </summary>
    Public Sub bindShapeClick(shapes As List(Of Shape)) Implements IOperator.bindShapeClick
        Dim cmd As New System.Text.StringBuilder
        cmd.Append("Sub ES_ShapeAction(ByVal sheetId As Integer, ByVal shapeName As String)" + vbCrLf)
        cmd.Append("    Dim oAdd As Object" + vbCrLf)
        cmd.Append("    Set oAdd = Application.COMAddIns(""ESClient10.Connect"").Object" + vbCrLf)
        cmd.Append("    oAdd.ShapeAction sheetId, shapeName" + vbCrLf)
        cmd.Append("    Set oAdd = Nothing" + vbCrLf)
        cmd.Append("end Sub" + vbCrLf)
        MakeFormControlEventMethod("ES_ShapeAction", cmd.ToString())
        Dim localSh As Worksheet
        For Each sh As Shape In shapes
            ' Falls back to the active sheet. A shape's parent is either the worksheet itself or a
            ' group whose parent is the worksheet.
            localSh = m_oXl.ActiveSheet
            If TypeOf sh.Parent Is Worksheet Then
                localSh = sh.Parent
            ElseIf TypeOf sh.Parent.Parent Is Worksheet Then
                localSh = sh.Parent.Parent
            End If
            ' The whole call is wrapped in single quotes so Excel passes the arguments. For
            ' example, shape "Ico1" on sheet 3 yields 'ES_ShapeAction.ES_ShapeAction 3,"Ico1"'.
            sh.OnAction = "'ES_ShapeAction.ES_ShapeAction " & localSh.Index & ",""" & sh.Name & """'"
        Next
    End Sub

    ''' <summary>
    ''' Every shape whose name equals id is deleted, so duplicates go too. Out-of-range indexes and
    ''' errors return silently.
    ''' </summary>
    Public Sub RemovePopIco(ByVal shIdx As Integer, ByVal id As String) Implements IOperator.RemovePopIco
        Dim sCur As Object = ""
        If m_oXl.ActiveWorkbook Is Nothing Then Return
        If shIdx <= 0 Then Return
        If shIdx > m_oXl.ActiveWorkbook.Worksheets.Count Then Return
        Dim localSh As Worksheet = m_oXl.ActiveWorkbook.Worksheets(shIdx)
        Try
            ' Matches are collected first and deleted afterwards, so the Shapes collection is not
            ' changed while it is being enumerated.
            Dim dels As New List(Of Shape)
            For Each shp As Shape In localSh.Shapes
                If shp.Name = id Then
                    dels.Add(shp)
                End If
            Next
            For Each shp As Shape In dels
                shp.Delete()
            Next
        Catch ex As Exception
        End Try
    End Sub
    Friend Function GetActCellPos() As RECT
        If m_oXl.ActiveWorkbook Is Nothing Then Return Nothing
        Try
            ' A zero m_fDpiX means the DPI has not been read yet. Creating a form and calling
            ' GetDpi on it is done only in that case.
            If ResourceControl.m_fDpiX = 0 Then
                Dim frm As New EsXlUI.frmRun_Date
                MetroFramework.DpiHelper.GetDpi(frm)
            End If
            ' MergeArea makes a merged block report its full rectangle rather than just the
            ' top-left cell.
            Dim r As Excel.Range = m_oXl.ActiveCell.MergeArea
            Dim win As Excel.Window = m_oXl.ActiveWindow
            ' Points are scaled by zoom and by DPI/72 before conversion. For example, Left 72 pt
            ' at 100% zoom and 96 DPI gives 72*1*96/72 = 96.
            Dim left As Integer = win.PointsToScreenPixelsX((r.Left() * win.Zoom / 100) * ResourceControl.m_fDpiX / 72)
            Dim top As Integer = win.PointsToScreenPixelsY((r.Top() * win.Zoom / 100) * ResourceControl.m_fDpiY / 72)
            Dim right As Integer = win.PointsToScreenPixelsX(((r.Left() + r.Width()) * win.Zoom / 100) * ResourceControl.m_fDpiX / 72)
            Dim bottom As Integer = win.PointsToScreenPixelsY(((r.Top() + r.Height()) * win.Zoom / 100) * ResourceControl.m_fDpiY / 72)
            Dim rcRange As RECT
            rcRange = New RECT()
            With rcRange
                .Top = top
                .Left = left
                .Bottom = bottom
                .Right = right
            End With
            Return rcRange
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' An empty size defaults to 12x12 points. Invalid sheet indexes or a missing workbook return
    ''' without adding anything.
    ''' </summary>
    Public Sub AddPopIco(ByVal shIdx As Integer, ByVal r As Integer, ByVal c As Integer, ByVal path As String, ByVal id As String, Optional size As Size = Nothing) Implements IOperator.AddPopIco
        If m_oXl.ActiveWorkbook Is Nothing Then Return
        If shIdx <= 0 Then Return
        If shIdx > m_oXl.ActiveWorkbook.Worksheets.Count Then Return
        If size.IsEmpty Then size = New Size(12, 12)
        Dim localSh As Worksheet = m_oXl.ActiveWorkbook.Worksheets(shIdx)
        Dim cell As Excel.Range = localSh.Cells(r, c)
        If cell Is Nothing Then Return
        Dim rWidth As Double = cell.MergeArea.Width()
        Dim rHeght As Double = cell.MergeArea.Height()
        ' The icon sits one point right of the merged area's right edge. For example, Left 48 and
        ' Width 64 give x = 113.
        Dim x As Single = CInt(cell.Left() + rWidth) + 1
        Dim y As Single = CInt(cell.Top() + rHeght)
        Try
            ' The picture is embedded rather than linked: LinkToFile is False and SaveWithDocument
            ' is True.
            Dim sh As Shape = localSh.Shapes.AddPicture(path, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoTrue, x, y, size.Width, size.Height)
            sh.Visible = Microsoft.Office.Core.MsoTriState.msoTrue
            ' Moves the icon up by its height so its bottom lines up with the cell's bottom. For
            ' example, Top 30 and Height 15 with a 12-high icon give y = 45 and Top = 33.
            sh.Top = y - size.Height
            sh.Locked = True
            ' The name is set to id so that RemovePopIco can find the shape later.
            sh.Name = id
        Catch ex As Exception
        End Try
    End Sub

    Public ReadOnly Property HasCacheFormulas As String Implements IOperator.HasCacheFormulas
        Get
            Return Not (m_oCacheFormulas Is Nothing)
        End Get
    End Property
    ''' <summary>
    ''' Stores each formula under a "sheet-row-column" key, for example "2-5-3". Any previous cache
    ''' is replaced even when reading fails.
    ''' </summary>
    Public Sub CacheFormulas(ByVal shIdx As Integer) Implements IOperator.CacheFormulas
        m_oCacheFormulas = New Dictionary(Of String, Object)
        Dim xlRng As Excel.Range
        Try
            Dim localSh As Worksheet = m_oXl.ActiveWorkbook.Worksheets(shIdx)
            ' SpecialCells raises an error when the sheet has no formula cells. That error goes to
            ' ShowError and leaves the cache empty.
            xlRng = localSh.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeFormulas)
            If xlRng IsNot Nothing Then
                Dim cell As Excel.Range
                For Each cell In xlRng.Cells
                    If cell.HasFormula Then
                        m_oCacheFormulas.Add($"{shIdx}-{cell.Row}-{cell.Column}", cell.Formula)
                    End If
                Next
            End If
        Catch ex As Exception
            ShowError(ex, "GetFormulas")
        End Try
    End Sub
    Public Sub RecoverFormulas(ByVal shIdx As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) Implements IOperator.RecoverFormulas
        ' The cache is taken and cleared up front, so a second call without a new CacheFormulas
        ' has nothing to restore.
        Dim formuals As Dictionary(Of String, Object) = m_oCacheFormulas
        m_oCacheFormulas = Nothing
        Dim bEnableEvent As Boolean = False
        Try
            ' Events are turned off while formulas are written back. The Finally block turns them
            ' on again only if EnableEvent(False) returned True.
            bEnableEvent = EnableEvent(False)
            Dim xlSheet As Worksheet = m_oXl.ActiveWorkbook.Worksheets(shIdx)
            For Each skey As String In formuals.Keys
                Dim ss As String() = skey.Split("-")
                If Integer.Parse(ss(0)) <> shIdx Then Return
                Dim tr = Integer.Parse(ss(1))
                Dim tc = Integer.Parse(ss(2))
                ' Only keys inside the inclusive rectangle r1..r2, c1..c2 are restored. For
                ' example, "2-7-4" with c2 = 3 is skipped.
                If tr < r1 OrElse tr > r2 Then Continue For
                If tc < c1 OrElse tc > c2 Then Continue For
                xlSheet.Cells(tr, tc).Formula = formuals.Item(skey)
            Next
        Catch ex As Exception
            ShowError(ex, "RecoverFormulas")
        Finally
            If bEnableEvent Then
                EnableEvent(True)
            End If
        End Try
    End Sub

    Public Sub Paste() Implements IOperator.Paste
        Dim cell As Excel.Range = m_oXl.Selection
        Dim xlSheet As Excel.Worksheet = m_oXl.ActiveSheet
        Dim bPasted As Boolean = False
        ' MergeCells can return DBNull when the selection is partly merged, and that case takes
        ' the plain branch. A fully merged selection is unmerged, pasted into, then merged again.
        If IsDBNull(cell.MergeCells) = False AndAlso cell.MergeCells Then
            Dim cell1 As Excel.Range = cell.Cells(1, 1)
            cell.MergeCells = False
            Try
                ' The range is pasted late-bound through CObj. If that fails, the worksheet-level
                ' Paste is tried next.
                CObj(cell).Paste()
                bPasted = True
            Catch ex As Exception
            End Try
            If bPasted = False Then
                Try
                    xlSheet.Paste()
                Catch ex2 As Exception
                    ShowError(ex2, "Paste")
                End Try
            End If
            cell.Merge()
        Else
            Try
                CObj(cell).Paste()
                bPasted = True
            Catch ex As Exception
            End Try
            If bPasted = False Then
                Try
                    xlSheet.Paste()
                Catch ex2 As Exception
                    ShowError(ex2, "Paste")
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Subclasses AxHost only to reach its protected shared GetIPictureDispFromPicture, which
    ''' converts a .NET Image into an OLE picture.
    ''' </summary>
    Private Class AxHostExtend
        Inherits System.Windows.Forms.AxHost

        Public Sub New()
            MyBase.New("")
        End Sub

        Public Shared Function GetIPictureDisp(ByVal image As System.Drawing.Image) As stdole.IPictureDisp
            Return GetIPictureDispFromPicture(image)
        End Function
    End Class

    Private Structure CESxlType_AppAttr
        Friend statusBar As String
        Friend editInCell As Boolean
        Friend enterDirection As Excel.XlDirection
        Friend sec_level As Integer
        Friend sec_trust As Integer
        Friend assigned As Boolean
        Friend displayFormulaBar As Boolean
    End Structure

    Private Structure MyCellStyleOfFillPromptCell
        Public bItalic As Object
        Public iColor As Object
    End Structure

    Private Structure MyCellStyleOfLinkCell
        Public iHorizontal As Object
        Public iVertical As Object
        Public iOrientation As Object
        Public iIndentLevel As Object
        Public iReadingOrder As Integer
        Public bWrapText As Object
        Public bAddIndent As Object
        Public bShrinkToFit As Object
        Public bMergeCells As Object
        Public sFontName As Object
        Public sFontStyle As Object
        Public iSize As Object
        Public bStrikethrough As Object
        Public bSuperscript As Object
        Public bSubscript As Object
    End Structure

    Private Structure WorkSectionPromptStyle
        Friend Enabledit As String
        Friend Unabledit As String
    End Structure

End Class
