' Builds and refreshes the workbook's custom menus and toolbars, steers Excel out of cell edit
' mode, intercepts paste, prints, and works out screen pixel positions for placing a form next to
' a cell. Menu and toolbar state lives in XML nodes from CustomUIState, keyed by ids such as
' "Bar_0" and "TopMenu_n", whose Visible, CustomLabel and Label attributes drive each control. The
' created CommandBar objects are kept in m_oMenus under the same ids, so the init and create
' routines must register a bar before the show routines can find and update it. When g_bRibbonX is
' set, refreshes go to CustomMenu instead of being applied to command bars directly.
Imports System.Runtime.InteropServices
Imports System.Xml
Imports System.Threading
Imports Microsoft
Imports Microsoft.Office.Interop

Imports System.Dynamic
Imports System.Drawing.Imaging
Imports System.Linq

Imports ESCore

Imports ESDm
Imports Newtonsoft
Imports System.Windows.Forms

Partial Public Class xlOperator : Inherits StandardOleMarshalObject : Implements IOperator

    ''' <summary>
    ''' Used when Excel is editing a cell: Ctrl+Enter commits the entry only when focusCanChange is
    ''' True, and Esc is always sent after it; with focusCanChange False only Esc is sent. Any
    ''' exception is ignored.
    ''' </summary>
    Public Sub ProcInEditMode(Optional ByVal focusCanChange As Boolean = True)
        Try
            If Not InEditMode() Then Exit Sub
            If focusCanChange Then
                SafeSendkeys(Enum_SendKeysType.kEnter, "^{ENTER}", True)
            End If
            SafeSendkeys(Enum_SendKeysType.kEsc, "{Esc}", True)
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Retries at most 10 times. Each pass brings the EXCEL6 window under XLDESK to the foreground,
    ''' sends Ctrl+Enter synchronously, waits 10 ms, and waits another 100 ms if edit mode is still
    ''' on, so a stuck edit costs at most about 10 × 110 = 1100 ms.
    ''' </summary>
    Private Sub ExitExcelEditMode()
        Dim icnt As Integer = 0
        While (InEditMode() AndAlso icnt < 10)
            Dim hWndMain As Integer = m_oXl.Hwnd
            Dim h1 As Integer = NativeMethods.FindWindowEx(hWndMain, 0, "XLDESK", Nothing)
            Dim hWnd As Integer = NativeMethods.FindWindowEx(h1, 0, "EXCEL6", Nothing)
            NativeMethods.SetForegroundWindow(New IntPtr(hWnd))
            SendKeys.SendWait("^{ENTER}")
            Threading.Thread.Sleep(10)
            If InEditMode() Then
                Threading.Thread.Sleep(100)
            End If
            icnt += 1
        End While
    End Sub
    Friend Sub onClickPaste(ByVal control As Microsoft.Office.Core.IRibbonControl, ByRef CancelDefault As Boolean)
        ' The flags are read once at entry. With KeepFormula set, the active sheet's formulas are
        ' cached before the paste goes ahead.
        Dim PasteVisible As Boolean = CustomUIState.PasteVisible
        Dim PasteVOnly As Boolean = CustomUIState.PasteVOnly
        Dim PasteKeepFormula As Boolean = CustomUIState.PasteKeepFormula
        If PasteKeepFormula Then
            CacheFormulas(activeSheetId)
        End If
        If PasteVisible Then
            ' The built-in paste is cancelled and the OnPasteVOnly subscriber does the pasting
            ' only when PasteVisible and PasteVOnly are both set and no cell is being edited.
            ' Otherwise Excel's default paste runs.
            If PasteVOnly AndAlso Not InEditMode() Then
                CancelDefault = True
                RaiseEvent OnPasteVOnly()
            End If
        End If

    End Sub

    ''' <summary>
    ''' On the command-bar menu, any paste made outside edit mode is cancelled and handed to
    ''' OnPasteVOnly, with no check of the UIState flags.
    ''' </summary>
    Private Sub m_mnuPaste_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean)
        If Not InEditMode() Then
            CancelDefault = True
            RaiseEvent OnPasteVOnly()
        End If
    End Sub
    Public Sub PrintBook(Optional ByVal sheetName As String = "", Optional ByVal printerName As String = "")
        If m_oXl.ActiveWorkbook Is Nothing Then Exit Sub
        Dim bFenable As Boolean
        ' Events stay off while printing. The Finally block turns them back on only when
        ' EnableEvent returned True here, so a caller that had already disabled them keeps them
        ' disabled.
        bFenable = EnableEvent(False)
        Try
            ' Excel 2013 or newer and WPS print through PrintOut directly. Older versions call the
            ' workbook macros printBook and printSheet by name, passing the printer.
            If g_bEqualOrGreaterExcel2013 OrElse g_bIsWps Then
                If sheetName = "" Then
                    m_oXl.ActiveWorkbook.PrintOut(ActivePrinter:=printerName)
                Else
                    TryCast(m_oXl.ActiveWorkbook.Sheets(sheetName), Excel.Worksheet).PrintOut(ActivePrinter:=printerName)
                End If
            Else
                If sheetName = "" Then
                    m_oXl.Run("printBook", printerName)
                Else
                    ' printSheet works on the active sheet, so the target sheet is activated first
                    ' and the previous sheet is reactivated afterwards. upIndex 0 means no switch
                    ' took place, because sheet indexes start at 1.
                    Dim upIndex As Integer = 0
                    If TryCast(m_oXl.ActiveSheet, Excel.Worksheet).Name <> sheetName Then
                        upIndex = TryCast(m_oXl.ActiveSheet, Excel.Worksheet).Index()
                        TryCast(m_oXl.ActiveWorkbook.Worksheets(sheetName), Excel.Worksheet).Activate()
                    End If
                    m_oXl.Run("printSheet", printerName)
                    If upIndex <> 0 Then
                        TryCast(m_oXl.ActiveWorkbook.Worksheets(upIndex), Excel.Worksheet).Activate()
                    End If
                End If
            End If
        Catch ex As Exception
        Finally
            If bFenable Then EnableEvent(True)
        End Try


    End Sub
    ''' <summary>
    ''' Converts points to pixels at 72 points per inch, using 96 dpi when none is given. For
    ''' example, 12 pt gives 16 px at 96 dpi and 24 px at 144 dpi; the Double result is rounded into
    ''' the Integer return.
    ''' </summary>
    Private Function Pt2Px(ByVal v As Double, Optional ByVal dpiX As Integer = 0) As Integer
        Dim tDpiX As Integer = IIf(dpiX > 0, dpiX, 96)
        Pt2Px = v / 72 * tDpiX
    End Function
    ''' <summary>
    ''' Returns in Left and Top the screen pixel position for a form beside rngCell. The position is
    ''' the EXCEL7 window's origin, plus fixed chrome offsets scaled by dpiX/96, plus the cell's
    ''' zoomed point offset from the first visible cell converted to pixels, then clamped.
    ''' </summary>
    Private Sub MoveFormToCell_forExcel2007(ByVal rngCell As Excel.Range, ByRef Left As Double, ByRef Top As Double, ByVal dpiX As Single, ByVal dpiY As Single)
        Dim dFactor As Double
        dFactor = dpiX / 96

        Dim rcWnd As RECT
        Dim RECw As RECT

        Dim hApp As Integer = ApphWnd()
        Dim h1 As Integer = FindWindowEx(hApp, 0, "XLDESK", Nothing)
        ' When XLDESK is not a direct child of the application window, it is searched for one
        ' level deeper, under a QWidget window captioned KMainDockArea.
        If h1 = 0 Then
            h1 = FindWindowEx(hApp, 0, "QWidget", "KMainDockArea")
            h1 = FindWindowEx(h1, 0, "XLDESK", Nothing)
        End If
        Dim hWnd As Integer = FindWindowEx(h1, 0, "EXCEL7", Nothing)
        Dim winTop As Double
        Dim winLeft As Double

        Dim toolLeft As Double
        Dim toolTop As Double
        GetWindowRect(hWnd, rcWnd)
        GetWindowRect(h1, RECw)
        ' A negative window origin is ignored, so the offsets then start from 0.
        If rcWnd.Left > 0 Then winLeft += rcWnd.Left
        If rcWnd.Top > 0 Then winTop += rcWnd.Top

        ' At 144 dpi, dFactor is 1.5, which makes the frame offset 51 px and the top offset 60 px.
        Dim frameWidth As Integer = 34 * dFactor
        winLeft += frameWidth
        winTop += 40 * dFactor
        Dim rowTop, colLeft As Double
        GetCellPos(rngCell, rowTop, colLeft)
        ' toolLeft and toolTop are the offsets in points from the first visible cell, scaled by zoom.
        toolLeft = (rngCell.Left - colLeft) * (m_oXl.ActiveWindow.Zoom / 100)
        toolTop = (rngCell.Top - rowTop) * (m_oXl.ActiveWindow.Zoom / 100)
        ' Each axis uses its own dpi. At zoom 150, a cell Left of 100 pt against colLeft 40 pt
        ' gives 90 pt, which is 120 px at 96 dpi.
        winLeft += Pt2Px(toolLeft, dpiX)
        winTop += Pt2Px(toolTop, dpiY)

        Left = winLeft
        Top = winTop

        ' Horizontal clamp against the workbook window. Left of the window snaps to its left edge
        ' plus the frame offset. Past the right edge moves to 225 px inside it. Otherwise, if 225
        ' px more would pass the primary screen's width, the form is pulled back to that width
        ' minus 220.
        If Left < rcWnd.Left Then
            Left = rcWnd.Left + frameWidth
        ElseIf Left > rcWnd.Right Then
            Left = rcWnd.Right - 225
        ElseIf (Left + 225) > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width Then

            Left = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - 220
        End If

        ' A second clamp keeps the point inside the XLDESK rectangle, with fixed margins of 225 px
        ' on the right and 80 px at the bottom.
        If Left < RECw.Left Then
            Left = RECw.Left
        ElseIf Left > RECw.Right Then
            Left = RECw.Right - 225

        End If
        If Top < RECw.Top Then
            Top = RECw.Top
        ElseIf Top > RECw.Bottom Then
            Top = RECw.Bottom - 80

        End If
    End Sub
    ''' <summary>
    ''' From Excel version 10 on, Application.Hwnd is used. Older versions search for this process's
    ''' top-level XLMAIN window by the application caption.
    ''' </summary>
    Private Function ApphWnd() As Integer

        If CInt(m_oXl.Version) >= 10 Then
            ApphWnd = m_oXl.Hwnd
        Else
            ApphWnd = FindOurWindow("XLMAIN", m_oXl.Caption)
        End If
    End Function
    ''' <summary>
    ''' Each FindWindowEx call resumes after the handle found last; the return variable starts at 0,
    ''' so the first call starts at the beginning. The loop stops at the first match whose owning
    ''' process is the current one, or returns 0 when no matches remain.
    ''' </summary>
    Private Function FindOurWindow(Optional ByVal sClass As String = Nothing, Optional ByVal sCaption As String = Nothing) As Integer
        Dim hWndFirst As Integer
        Dim idProc As Integer

        Dim iPID As Integer
        hWndFirst = GetDesktopWindow
        idProc = GetCurrentProcessId
        Do
            FindOurWindow = FindWindowEx(hWndFirst, FindOurWindow, sClass, sCaption)
            GetWindowThreadProcessId(FindOurWindow, iPID)
        Loop Until iPID = idProc Or FindOurWindow = 0

    End Function
    ''' <summary>
    ''' Returns, in points, the Top of the first visible row and the Left of the first visible
    ''' column, which the caller subtracts from the cell's own position. Without frozen panes these
    ''' come straight from the window's ScrollRow and ScrollColumn cells.
    ''' </summary>
    Private Sub GetCellPos(ByVal cell As Excel.Range, ByRef fstRowTop As Double, ByRef fstColLeft As Double)
        Dim sheet As Excel.Worksheet
        Dim rngFirstRowI As Excel.Range ''Ò³ãÈ?µÚÒ?ĐĐ
        Dim rngFirstColumnI As Excel.Range ''Ò³ãÈ?µÚÒ?ÁĐ

        sheet = CType(m_oXl.ActiveSheet, Excel.Worksheet)
        rngFirstRowI = sheet.Cells(IIf(m_oXl.ActiveWindow.ScrollRow > -1, m_oXl.ActiveWindow.ScrollRow, 1), 1)
        rngFirstColumnI = sheet.Cells(1, IIf(m_oXl.ActiveWindow.ScrollColumn > -1, m_oXl.ActiveWindow.ScrollColumn, 1))
        If Not m_oXl.ActiveWindow.FreezePanes Then
            fstRowTop = rngFirstRowI.Top
            fstColLeft = rngFirstColumnI.Left
        Else
            Dim rCell As Integer = cell.Row
            Dim cCell As Integer = cell.Column
            Dim i As Integer
            Dim rows As Integer
            Dim frsCol As Integer
            Dim colu As Integer
            Dim lastCol As Integer
            Dim rgv As Excel.Range
            Dim iPane As Integer
            ' Here colu holds the last visible row of the pane. Because And binds tighter than Or,
            ' each side reads (start <= index And start > 1) Or index <= end, and the first pane
            ' passing both sides is used. iPane stays 0 if none passes.
            For i = 1 To m_oXl.ActiveWindow.Panes.Count
                rgv = m_oXl.ActiveWindow.Panes(i).VisibleRange
                rows = rgv.Row
                frsCol = rgv.Column
                colu = rows + rgv.Rows.Count - 1
                lastCol = frsCol + rgv.Columns.Count - 1
                If (rows <= rCell And rows > 1 Or rCell <= colu) And _
                    (frsCol <= cCell And frsCol > 1 Or cCell <= lastCol) Then
                    iPane = i
                    Exit For
                End If
            Next

            ' With two panes, the split is either by rows or by columns, and the frozen pane's
            ' height or width is subtracted. For example, a ScrollRow cell top of 300 pt and a 45
            ' pt pane 1 give 255, so a cell whose Top is 315 lands 60 pt down.
            If m_oXl.ActiveWindow.Panes.Count = 2 Then
                If m_oXl.ActiveWindow.SplitRow > 0 Then
                    fstRowTop = rngFirstRowI.Top - m_oXl.ActiveWindow.Panes(1).VisibleRange.Height
                    If fstRowTop < 0 Then fstRowTop = 0
                    fstColLeft = rngFirstColumnI.Left
                Else
                    fstRowTop = rngFirstRowI.Top
                    fstColLeft = rngFirstColumnI.Left - m_oXl.ActiveWindow.Panes(1).VisibleRange.Width
                    If fstColLeft < 0 Then fstColLeft = 0
                End If

            Else
                ' With four panes, panes 1 and 2 measure rows from A1 and panes 1 and 3 measure
                ' columns from A1. Other panes use their own scroll row or column minus pane 1's
                ' size, and negative results are clamped to 0.
                If (iPane = 1 Or iPane = 2) Then
                    fstRowTop = sheet.Cells(1, 1).Top
                Else
                    fstRowTop = sheet.Cells(IIf(m_oXl.ActiveWindow.Panes(iPane).ScrollRow > -1, m_oXl.ActiveWindow.Panes(iPane).ScrollRow, 1), 1).Top - m_oXl.ActiveWindow.Panes(1).VisibleRange.Height
                End If
                If iPane = 1 Or iPane = 3 Then
                    fstColLeft = sheet.Cells(1, 1).Left
                Else
                    fstColLeft = sheet.Cells(1, IIf(m_oXl.ActiveWindow.Panes(iPane).ScrollColumn <> 0,
                                                    m_oXl.ActiveWindow.Panes(iPane).ScrollColumn, 1)).Left - m_oXl.ActiveWindow.Panes(1).VisibleRange.Width
                End If
                If fstRowTop < 0 Then fstRowTop = 0
                If fstColLeft < 0 Then fstColLeft = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Records the login-dependent visibility in CustomUIState; Login and Logout are always
    ''' opposite. The recent-template, recent-case and shortcut lists are then rebuilt from the
    ''' strings passed in.
    ''' </summary>
    Friend Sub LoginMenuStateChanged(ByVal tabVisible As Boolean, ByVal Security As Boolean, ByVal login As Boolean, ByVal isDesigner As Boolean, ByVal tmpLists As String, ByVal caseLists As String, ByVal shortCutLists As String)
        CustomUIState.TabVisible = tabVisible
        CustomUIState.Security = Security
        CustomUIState.Visible(CESEnum_MenuPara.Login) = Not login
        CustomUIState.Visible(CESEnum_MenuPara.Logout) = login
        CustomUIState.Visible(CESEnum_MenuPara.MyWork) = login
        CustomUIState.Visible(CESEnum_TopMenu.Design) = isDesigner
        CustomUIState.Visible(CESEnum_MenuPara.TmpNew) = isDesigner
        CustomUIState.Visible(CESEnum_MenuPara.TmpOpen) = isDesigner
        CustomUIState.Visible(CESEnum_TopMenu.Reports) = login
        CustomUIState.Visible(CESEnum_MenuPara.FillSelect) = login
        CustomUIState.Visible(CESEnum_MenuPara.CaseSaveAs) = login

        createTmpRecent(tmpLists)
        createCaseRecent(caseLists)
        createShortCut(shortCutLists)

    End Sub
    ''' <summary>
    ''' Rebuilds the Bar_2 shortcut toolbar from scratch.
    ''' </summary>
    Private Sub showShortCut()
        createShortCut_("Bar_2")
    End Sub
    Private Sub showCaseRecent()
        createRecent(CESEnum_TopMenu.Reports)
    End Sub

    ''' <summary>
    ''' Command-bar refresh: applies every child of TopMenu_1, then Menu_33, both toolbars, and
    ''' finally the visibility of Excel's built-in menus.
    ''' </summary>
    Private Sub showInvalidate()
        Dim node As XmlElement = CustomUIState.getNode("TopMenu_1")
        For Each child As XmlElement In node.ChildNodes
            showInvalidateControl(child)
        Next
        showInvalidateControl("Menu_33")
        showToolBar()
        useMenuStyle()
    End Sub
    ''' <summary>
    ''' Shows or hides all of the listed built-in menus together, following TabVisible.
    ''' </summary>
    Private Sub useMenuStyle()
        useMenuStyle(CustomUIState.TabVisible,
                     CESEnum_ExlMenu.TabFile, CESEnum_ExlMenu.TabEdit, CESEnum_ExlMenu.TabView, CESEnum_ExlMenu.TabInsert,
                     CESEnum_ExlMenu.TabFormat, CESEnum_ExlMenu.TabTool, CESEnum_ExlMenu.TabData,
                     CESEnum_ExlMenu.TabGraph, CESEnum_ExlMenu.TabWindow, CESEnum_ExlMenu.TabHelp)
    End Sub
    Private Sub useMenuStyle(ByVal visible As Boolean, ByVal ParamArray params() As CESEnum_ExlMenu)

        Dim oTabCmdControl As Office.Core.CommandBarControl
        Dim cBar As Office.Core.CommandBar = m_oXl.CommandBars.ActiveMenuBar

        oTabCmdControl = Nothing

        ' Each control is looked up by numeric Id on the active menu bar. A failure on one item is
        ' swallowed, so the remaining items are still handled.
        For Each item As CESEnum_ExlMenu In params
            Try
                oTabCmdControl = cBar.FindControl(, CInt(item))

                If oTabCmdControl IsNot Nothing Then
                    oTabCmdControl.Visible = visible
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Applies the stored visibility to each copy of the item, whose name is a popup tag from
    ''' m_sPopupTag followed by the numeric Id.
    ''' </summary>
    Public Sub invalidateControl(ByVal Id As CESEnum_MenuPara)
        Dim visible As Boolean = CustomUIState.Visible(Id)
        For Each t As String In m_sPopupTag
            menuVisible(t & Id, visible)
        Next
    End Sub
    Private Sub invalidateControl(ByVal Id As String)

        If g_bRibbonX Then
            CustomMenu.InvalidateControl(Id)
        Else
            showInvalidateControl(Id)
        End If
    End Sub
    Public Sub invalidateToolBar()
        ' m_bInvalidatingMenu blocks re-entry while a menu refresh is running. The Save and
        ' Retransmit items are refreshed afterwards in both the ribbon and command-bar modes.
        If m_bInvalidatingMenu Then Exit Sub
        If g_bRibbonX Then
            CustomMenu.InvalidateToolBar()
        Else
            showToolBar()
        End If
        invalidateControl("Menu_" & CESEnum_MenuPara.Save)
        invalidateControl("Menu_" & CESEnum_MenuPara.Retransmit)
    End Sub
    Friend Sub invalidateToolBar(ByVal bar As Integer)
        If g_bRibbonX Then
            CustomMenu.InvalidateToolBar(bar)
        Else
            showToolBar(bar)
        End If
    End Sub
    ''' <summary>
    ''' Refreshes Bar_0 and Bar_1, then the print menu state.
    ''' </summary>
    Private Sub showToolBar()
        For i As Integer = 0 To 1
            showToolBar(i)
        Next
        dealExlMenuPrint()
    End Sub
    

    Public Sub dealMenuPrint()
        Dim idPrint As String = "Menu_" & CESEnum_MenuPara.Print
        If g_bRibbonX Then
            CustomMenu.InvalidateControl(idPrint)
        Else
            Me.showInvalidateControl(idPrint)
            dealExlMenuPrint()
        End If
    End Sub
    ''' <summary>
    ''' The node's Visible attribute drives both Enabled and Visible on the bar and is then applied
    ''' to each child. A missing bar or node is skipped silently through the Catch.
    ''' </summary>
    Private Sub showToolBar(ByVal i As Integer)
        Try
            Dim pBar As String = "Bar_" & i
            Dim tBar As Office.Core.CommandBar = CType(m_oMenus(pBar), Office.Core.CommandBar)
            Dim node As XmlElement = CustomUIState.getNode(pBar)
            Dim pText As Office.Core.CommandBarButton = Nothing
            If tBar IsNot Nothing Then
                tBar.Enabled = CBool(node.GetAttribute("Visible"))
                tBar.Visible = CBool(node.GetAttribute("Visible"))
                For Each child As XmlElement In node.ChildNodes
                    showInvalidateControl(child)
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Visible sets both Visible and Enabled. The caption changes only when the control is visible
    ''' and has a CustomLabel attribute: a non-empty label is used as it is, and an empty one loads
    ''' resource "R" plus Label, so Label 12 reads R12.
    ''' </summary>
    Private Sub showInvalidateControl(ByVal node As XmlElement)
        Try
            Dim pText As Office.Core.CommandBarButton = CType(m_oMenus(node.GetAttribute("id")), Office.Core.CommandBarButton)
            Dim visible As Boolean = CBool(node.GetAttribute("Visible"))
            pText.Visible = visible
            pText.Enabled = visible
            If visible AndAlso node.Attributes.GetNamedItem("CustomLabel") IsNot Nothing Then
                If node.GetAttribute("CustomLabel").Length > 0 Then
                    pText.Caption = node.GetAttribute("CustomLabel")
                Else
                    pText.Caption = ResourceExternal.LoadResString("R" & node.GetAttribute("Label"))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub showInvalidateControl(ByVal Id As String)
        Try
            Dim node As XmlElement = CustomUIState.getNode(Id)
            showInvalidateControl(node)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub showTmpRecent()
        createRecent(CESEnum_TopMenu.Design)
    End Sub
    ''' <summary>
    ''' The popup's first two controls are fixed items. Entries from index 3 on (the Office
    ''' collection is 1-based) are recent items, and their tags are collected first, then passed one
    ''' by one to removeEvent.
    ''' </summary>
    Private Sub createRecent(ByVal topMenu As CESEnum_TopMenu)
        Dim sId As String = "TopMenu_" & topMenu
        Dim pPopup As Office.Core.CommandBarPopup = CType(m_oMenus(sId), Office.Core.CommandBarPopup)
        Dim itms As New ArrayList
        Dim pc As Office.Core.CommandBarControl = Nothing
        For i As Integer = 3 To pPopup.Controls.Count
            pc = pPopup.Controls(i)
            itms.Add(pc.Tag)
        Next
        For Each t As String In itms
            removeEvent(t)
        Next
        Dim node As XmlElement = CustomUIState.getNode(sId)
        pPopup.Enabled = CBool(node.GetAttribute("Visible"))
        pPopup.Visible = CBool(node.GetAttribute("Visible"))
        Dim temp As XmlElement = Nothing
        ' Node children follow the same layout: the first two refresh the fixed items, and every
        ' later child is added as a new menu entry.
        For i As Integer = 1 To node.ChildNodes.Count
            temp = CType(node.ChildNodes.Item(i - 1), XmlElement)
            If i < 3 Then
                showInvalidateControl(temp)
            Else
                addCustomMenu(pPopup, temp)
            End If
        Next
    End Sub
#Region "CustomToolBar"
    ''' <summary>
    ''' Creates Bar_0 and Bar_1 hidden and registers them in m_oMenus. Every child is added whatever
    ''' its Visible value, and showToolBar later decides what appears.
    ''' </summary>
    Private Sub initCustomToolBar()
        Dim node As XmlElement = Nothing
        Dim sName As String = ""
        Dim t As Office.Core.CommandBar = Nothing
        For i As Integer = 0 To 1
            sName = "Bar_" & i
            t = addToolBar(sName, False)
            node = CustomUIState.getNode(sName)
            addCustomToolBar(t, node)
        Next
    End Sub

    Private Function addToolBar(ByVal name As String, ByVal visible As Boolean) As Office.Core.CommandBar
        ' Position 1 docks the bar at the top. Temporary True keeps it from being saved with
        ' Excel's settings.
        Dim t As Office.Core.CommandBar = m_oXl.CommandBars.Add(name, 1, , True)
        With t
            .Visible = visible
            .Enabled = visible
        End With
        m_oMenus.Add(name, t)
        Return t
    End Function
    ''' <summary>
    ''' Tears down any existing bar: event handlers by tag, then its m_oMenus entry, then the bar
    ''' itself. It then recreates the bar visible with only its visible children, unless Visible is
    ''' 0. The two phases catch errors separately, so a failed teardown still lets the rebuild run.
    ''' </summary>
    Private Sub createShortCut_(ByVal sName As String)
        Dim t As Office.Core.CommandBar = Nothing
        Dim node As XmlElement

        Try
            If m_oMenus.ContainsKey(sName) Then
                t = CType(m_oMenus(sName), Office.Core.CommandBar)
                Dim itms As New ArrayList
                For Each ctl As Office.Core.CommandBarControl In t.Controls
                    itms.Add(ctl.Tag)
                Next
                For Each tag As String In itms
                    removeEvent(tag)
                Next
                m_oMenus.Remove(sName)
                t.Delete()
            End If
        Catch ex As Exception
        End Try

        Try
            node = CustomUIState.getNode(sName)
            If CInt(node.GetAttribute("Visible")) = 0 Then Return

            t = addToolBar(sName, True)
            addCustomToolBar(t, node, True)
        Catch ex As Exception
        End Try

        t = Nothing
    End Sub

    Private Sub addCustomToolBar(ByVal toolBar As Office.Core.CommandBar, ByVal root As XmlElement)
        addCustomToolBar(toolBar, root, False)

    End Sub

    ''' <summary>
    ''' With visible True, children whose Visible attribute is false are skipped. With False, every
    ''' child is added.
    ''' </summary>
    Private Sub addCustomToolBar(ByVal toolBar As Office.Core.CommandBar, ByVal root As XmlElement, ByVal visible As Boolean)
        For Each xNode As XmlElement In root.ChildNodes
            If visible AndAlso CBool(xNode.GetAttribute("Visible")) = False Then Continue For
            addCustomMenu(toolBar, xNode)
        Next

    End Sub
#End Region

#Region "CustomMenu"
    ''' <summary>
    ''' Adds each child of Group_0 to Excel's active menu bar.
    ''' </summary>
    Private Sub initCustomMenu()
        Dim activeMenuBar As Office.Core.CommandBar = m_oXl.CommandBars.ActiveMenuBar

        Dim node As XmlElement = CustomUIState.getNode("Group_0")
        For Each xNode As XmlElement In node.ChildNodes
            addCustomMenu(activeMenuBar, xNode)
        Next
    End Sub

#End Region
End Class
