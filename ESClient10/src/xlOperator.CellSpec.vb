' Builds the workbook's custom menus, reads worksheet selections into XML, and manages Excel
' add-ins and application settings. The addCustomMenu overloads walk menu XML and create temporary
' CommandBar controls; popups are stored in m_oMenus by id so menuVisible can reach them, and
' clicks go out through ButtonClick. dealCustomPopup_ rebuilds the cell right-click bars from the
' "Tool" node each time the book type changes. The selectCellSpec routines append byRow, byCol,
' cross or simple elements to an XML root, each field carrying its address and nearby label text
' from the neighbourCell helpers. SetAppAttr saves Excel settings into m_xlAppAttr_old, and
' RestoreAppAttr puts them back.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Xml

Partial Public Class xlOperator
    Inherits StandardOleMarshalObject
    Implements IOperator
    ' 自定义菜单应响应事件

    ' 菜单集合

    ' 加载函数配置文件

    Private Sub addCustomMenu(ByVal cbr As CommandBar, ByVal node As XmlElement)
        ' Any failure in this node is swallowed, so the node and its whole subtree are skipped
        ' while the calling loop goes on to the next sibling.
        Try
            Dim cbc As CommandBarButton
            ' An element with children becomes a popup and each child is added under it
            ' recursively; a leaf becomes a button.
            If node.HasChildNodes Then
                Dim cbp As CommandBarPopup
                ' The last argument of Controls.Add marks the control as temporary, so Excel does
                ' not save it with its command bars.
                cbp = TryCast(cbr.Controls.Add(CESControlType.CESControlPopup, , , , True), CommandBarPopup)
                With cbp
                    .Caption = ResourceExternal.LoadResString("R" & node.GetAttribute("Label"))
                    .Tag = node.GetAttribute("id")
                    ' Only whether the beginGroup attribute exists matters, not its value.
                    .BeginGroup = (node.Attributes.GetNamedItem("beginGroup") IsNot Nothing)
                    ' CBool throws if the Visible attribute is missing or is not a boolean text,
                    ' and the Catch then drops this popup.
                    .Visible = CBool(node.GetAttribute("Visible"))
                    ' A hidden popup is also disabled, the same pairing that menuVisible keeps.
                    .Enabled = .Visible
                    .Parameter = node.GetAttribute("id")
                End With

                ' Popups are stored under their id so menuVisible can look them up later.
                m_oMenus.Add(cbp.Parameter, cbp)

                For Each child As XmlElement In node.ChildNodes
                    addCustomMenu(cbp, child)
                Next
            Else
                cbc = TryCast(cbr.Controls.Add(CESControlType.CESControlButton, , , , True), CommandBarButton)
                cbc.Style = MsoButtonStyle.msoButtonIconAndCaption
                setMenuProp(cbc, node)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Inserts one button at position p, the Before argument, and passes the tag on to setMenuProp;
    ''' failures are ignored.
    ''' </summary>
    Private Sub addCustomMenu(ByVal cbr As CommandBar, ByVal node As XmlElement, ByVal tag As String, p As Integer)
        Try
            Dim cbc As CommandBarButton
            cbc = TryCast(cbr.Controls.Add(CESControlType.CESControlButton, , , p, True), CommandBarButton)
            setMenuProp(cbc, node, tag)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Each tag in m_sPopupTag joined with MenuPara forms a key, and removeEvent is called once for
    ''' each key.
    ''' </summary>
    Private Sub deleteCustomPopup(ByVal MenuPara As String)
        Dim popupTag As String
        For Each popupTag In m_sPopupTag
            removeEvent(popupTag & MenuPara)
        Next
    End Sub

    ''' <summary>
    ''' Clears and rebuilds the custom items on the cell context menus. For BkGeneral books it only
    ''' clears them. The plain cell bar is always filled. The id1 bar is filled when its id exists,
    ''' and the two list bars are filled only for BkTmp books.
    ''' </summary>
    Private Sub dealCustomPopup_(ByVal bkType As CESEnum_BookType)
        ' The popup ids are fetched only once, the first time they are needed.
        If Me.iD Is Nothing Then
            ExcelAddin.cellPopupId_(Me.iD, Me.id1, Me.listId, Me.listId1)
        End If

        Dim ppNode As XmlElement
        Dim node As XmlElement

        ppNode = CustomUIState.getNode("Tool")
        ' Items left from an earlier call are removed first, so repeated calls do not add
        ' duplicates.
        For Each node In ppNode.ChildNodes
            deleteCustomPopup(node.GetAttribute("MenuPara"))
        Next

        If bkType = CESEnum_BookType.BkGeneral Then
            Exit Sub
        End If

        Dim cellRangeFlag As Boolean
        cellRangeFlag = Not Me.id1 Is Nothing

        Dim listFlag As Boolean
        listFlag = Not Me.listId Is Nothing AndAlso bkType = CESEnum_BookType.BkTmp

        Dim cbPop As Microsoft.Office.Core.CommandBar
        Dim cbPop1 As Microsoft.Office.Core.CommandBar
        Dim cbPop2 As Microsoft.Office.Core.CommandBar
        Dim cbPop3 As Microsoft.Office.Core.CommandBar
        cbPop = m_oXl.CommandBars(Me.iD)
        ' The first existing control gets a group separator, which sets the inserted custom items
        ' apart from the bar's own items.
        cbPop.Controls(1).BeginGroup = True

        cbPop1 = Nothing
        cbPop2 = Nothing
        cbPop3 = Nothing
        If cellRangeFlag Then
            cbPop1 = m_oXl.CommandBars(Me.id1)
            cbPop1.Controls(1).BeginGroup = True
        End If
        If listFlag Then
            cbPop2 = m_oXl.CommandBars(Me.listId)
            cbPop2.Controls(1).BeginGroup = True
            cbPop3 = m_oXl.CommandBars(Me.listId1)
            cbPop3.Controls(1).BeginGroup = True
        End If

        Dim childNodes As XmlNodeList
        Dim flag As String
        flag = "1"
        ' BkTmp books take buttons with isCase "0" and every other book type takes isCase "1".
        If bkType = CESEnum_BookType.BkTmp Then
            flag = "0"
        End If
        childNodes = ppNode.SelectNodes("button[@isCase = '" & flag & "']")
        Dim currNode As XmlElement = Nothing
        ' k is the insert position. It starts at 1, so the custom items go to the top in XML
        ' order, and skipped shape items do not move it on.
        Dim k As Integer = 1
        For Each currNode In childNodes
            ' ppNode is reused here; childNodes was already selected from the Tool node, so the
            ' loop is not affected.
            ppNode = CustomUIState.getNode("Menu_" & currNode.GetAttribute("MenuPara"))
            If ppNode.GetAttribute("isShape") = "1" Then
                Continue For
            End If

            ' m_sPopupTag indices 0 to 3 go with cbPop to cbPop3, which keeps each bar's tag
            ' distinct for deleteCustomPopup.
            addCustomMenu(cbPop, ppNode, Me.m_sPopupTag(0), k)
            If cellRangeFlag Then
                addCustomMenu(cbPop1, ppNode, Me.m_sPopupTag(1), k)
            End If
            If listFlag Then
                addCustomMenu(cbPop2, ppNode, Me.m_sPopupTag(2), k)
                addCustomMenu(cbPop3, ppNode, Me.m_sPopupTag(3), k)
            End If

            k = k + 1
        Next
    End Sub

    ''' <summary>
    ''' Unlike the CommandBar overloads, this one has no Try, so errors reach the caller.
    ''' </summary>
    Private Sub addCustomMenu(ByVal cbr As CommandBarPopup, ByVal node As XmlElement)
        Dim cbc As CommandBarButton
        cbc = TryCast(cbr.Controls.Add(CESControlType.CESControlButton, , , , True), CommandBarButton)
        setMenuProp(cbc, node)
    End Sub

    Private Sub setMenuProp(ByRef menu As Microsoft.Office.Core.CommandBarButton, ByVal node As XmlElement)
        setMenuProp(menu, node, "")
    End Sub

    ''' <summary>
    ''' Builds the resource key from the name and the pixel size: ("Save", "large") gives "Save_24",
    ''' and any other size gives "Save_16". A name with no resource yields Nothing.
    ''' </summary>
    Public Function getCustomImage(ByVal imageMso As String, Optional ByVal size As String = "small") As Image Implements IOperator.getCustomImage
        Dim key, imgName As String
        imgName = imageMso & "_" & IIf(size = "large", 24, 16)
        key = imgName
        Dim img As Bitmap
        img = Global.ESClient10.My.Resources.res.ResourceManager.GetObject(key)
        getCustomImage = img
    End Function

    ''' <summary>
    ''' Unknown tags are ignored. Enabled always follows Visible, and each property is written only
    ''' when its value changes.
    ''' </summary>
    Private Sub menuVisible(ByVal tag As String, ByVal visible As Boolean)
        Try
            If Not m_oMenus.ContainsKey(tag) Then
                Exit Sub
            End If
            With CType(m_oMenus(tag), CommandBarButton)
                If .Visible <> visible Then
                    .Visible = visible
                End If
                If .Enabled <> visible Then
                    .Enabled = visible
                End If
            End With
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Handlers tell clicks apart by the control's Parameter string, not by the control object.
    ''' </summary>
    Private Sub Button_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
        RaiseEvent ButtonClick(Ctrl.Parameter)
    End Sub


    ''' <summary>
    ''' Saves each current setting before changing it. An enterDirection of 0 moves right, 1 moves
    ''' down, and any other value leaves the direction as it is.
    ''' </summary>
    Friend Sub SetAppAttr(ByVal enterDirection As Integer, ByVal statusBar As String, ByVal displayFormulaBar As Boolean)
        With m_oXl.Application
            Me.m_xlAppAttr_old.statusBar = .StatusBar
            .StatusBar = statusBar

            Me.m_xlAppAttr_old.enterDirection = .MoveAfterReturnDirection
            If enterDirection = 0 Then
                .MoveAfterReturnDirection = XlDirection.xlToRight
            ElseIf enterDirection = 1 Then
                .MoveAfterReturnDirection = XlDirection.xlDown
            End If

            ' The assigned flag lets RestoreAppAttr do nothing unless SetAppAttr has run.
            Me.m_xlAppAttr_old.assigned = True
            Me.m_xlAppAttr_old.displayFormulaBar = .DisplayFormulaBar
            .DisplayFormulaBar = displayFormulaBar
        End With
    End Sub

    Friend Sub RestoreAppAttr()
        If Not Me.m_xlAppAttr_old.assigned Then Exit Sub
        With m_oXl
            .StatusBar = Me.m_xlAppAttr_old.statusBar
            .MoveAfterReturnDirection = Me.m_xlAppAttr_old.enterDirection
            .DisplayFormulaBar = Me.m_xlAppAttr_old.displayFormulaBar
        End With
    End Sub

    '加载独立加载项
    Friend Sub AddInAdd(ByVal addinName As String, Optional ByVal postfix As String = "xla")
        ' Excel 2013 and later use the fixed add-in name path and skip the file-based logic below.
        If g_bEqualOrGreaterExcel2013 Then
            AddInAdd_2013()
            Return
        End If
        '动态加载加载项
        Dim bAddOne As Boolean
        Dim i As Integer
        Dim lCount As Integer
        Dim sPath As String
        Dim sAddinShort As String

        ' From here on every failing statement is skipped, so the routine goes on as far as it
        ' can.
        On Error Resume Next
        ' When no workbook is open, a temporary one is opened and then closed again at the end.
        bAddOne = (m_oXl.Workbooks.Count = 0)
        If g_bEqualOrGreaterExcel2013 Then bAddOne = False
        If bAddOne Then
            m_oXl.Workbooks.Add()
        End If

        sAddinShort = addinName & "." & postfix

        sPath = My.Application.Info.DirectoryPath & "\" & sAddinShort
        lCount = m_oXl.AddIns.Count
        Dim bAdd = True
        For i = 1 To lCount
            ' The file name is compared without case. A copy loaded from another folder is
            ' uninstalled and replaced by the one in the application directory, and a copy already
            ' there is not added again.
            If UCase$(m_oXl.AddIns(i).Name) = UCase$(sAddinShort) Then
                If m_oXl.AddIns(i).Path <> My.Application.Info.DirectoryPath Then
                    m_oXl.AddIns(i).Installed = False
                    bAdd = True
                Else
                    bAdd = False
                End If
                Exit For
            End If

        Next
        ' Only in the temporary-workbook case, an installed solver.xlam is uninstalled and
        ' installed again.
        If bAddOne Then
            For i = 1 To lCount
                With m_oXl.AddIns(i)
                    If .Installed Then
                        If LCase(.Name) = "solver.xlam" Then
                            .Installed = False
                            .Installed = True
                        End If
                    End If
                End With
            Next
        End If
        If bAdd Then
            m_oXl.AddIns.Add(sPath).Installed = True
        End If
        ' Switching Installed off and on by addinName reloads the add-in even when it was already
        ' installed.
        m_oXl.AddIns(addinName).Installed = False
        m_oXl.AddIns(addinName).Installed = True
        If bAddOne Then
            ' The temporary workbook was the only one open, so it is index 1.
            m_oXl.Workbooks(1).Close()
        End If
    End Sub

    Private Sub AddInAdd_2013()
        Dim bAddOne As Boolean
        On Error Resume Next
        bAddOne = (m_oXl.Workbooks.Count = 0)
        If bAddOne Then
            m_oXl.Workbooks.Add()
        End If
        ' Adds the add-in to the collection when it is not listed, then toggles Installed on, off
        ' and on so it is loaded again.
        If m_oXl.AddIns(kAddinName) Is Nothing Then
            m_oXl.AddIns.Add(kAddinName)
        End If

        m_oXl.AddIns(kAddinName).Installed = True
        m_oXl.AddIns(kAddinName).Installed = False
        m_oXl.AddIns(kAddinName).Installed = True

        If bAddOne Then
            m_oXl.Workbooks(1).Close()
        End If
    End Sub

    Private Sub AddinRemove_2013()
        Try
            ' Uninstalls the add-in named kAddinName when it is listed, ignoring errors.
            If Not m_oXl.AddIns(kAddinName) Is Nothing Then
                m_oXl.AddIns(kAddinName).Installed = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Friend Sub AddinRemove(ByVal addinName As String, Optional ByVal postfix As String = "xla")
        Dim i As Integer
        Dim lCount As Integer
        Dim sName As String
        Dim sAddinShort As String

        On Error Resume Next
        ' On 2013 and later this runs too, and the file-name scan below still follows it.
        If g_bEqualOrGreaterExcel2013 Then
            AddinRemove_2013()
        End If
        sAddinShort = addinName & "." & postfix
        lCount = m_oXl.AddIns.Count
        For i = 1 To lCount
            sName = UCase$(m_oXl.AddIns(i).Name)
            ' Only the first entry whose file name matches is uninstalled.
            If sName = UCase$(sAddinShort) Then
                m_oXl.AddIns(i).Installed = False
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds a byRow element with one fld per column of each selected area; unlike the other
    ''' selectCellSpec routines it has no Try, so errors reach the caller.
    ''' </summary>
    Private Sub selectCellSpec_byRow(ByVal sh As Worksheet, ByVal rng As Range, ByVal root As XmlElement)
        Dim node As XmlElement
        node = m_oXml.CreateElement("byRow")
        root.AppendChild(node)

        Dim j As Integer
        Dim k As Integer
        Dim d As Integer
        Dim c As Integer
        Dim rng1 As Range
        Dim rng2 As Range
        Dim sfld As String
        d = rng.Areas.Count
        For j = 1 To d
            rng1 = rng.Areas(j)
            k = rng1.Columns.Count
            For c = 1 To k
                sfld = ""
                rng2 = rng1.Cells(1, c)
                ' Skips columns that lie inside a horizontal merge started further left; the
                ' merge's first column already covers them.
                If rng2.Column > rng2.MergeArea.Column Then
                    Continue For
                End If
                ' The field runs from the first row to the area's last row and is widened by the
                ' merge width. For B2:D5 with B2:C2 merged you get B2:C5, then C is skipped, then
                ' D2:D5.
                sfld = sh.Range(rng2, rng1.Cells(rng1.Rows.Count, c + rng2.MergeArea.Columns.Count - 1)).Address
                sfld = Replace(sfld, "$", "")
                If sfld <> "" Then
                    Dim fld As XmlElement
                    fld = m_oXml.CreateElement("fld")
                    node.AppendChild(fld)
                    fld.SetAttribute("rng", sfld)
                    ' The five cells above the top cell are joined with "##@+__+@##", and any that
                    ' do not exist give empty text. For a merged top cell the shift is ignored, so
                    ' all five parts read the same cell.
                    fld.SetAttribute("top", Me.neighbourCell_up(sh, rng2.Row, rng2.Column, 1) & "##@+__+@##" + _
                                                    Me.neighbourCell_up(sh, rng2.Row, rng2.Column, 2) & "##@+__+@##" + _
                                                    Me.neighbourCell_up(sh, rng2.Row, rng2.Column, 3) & "##@+__+@##" + _
                                                    Me.neighbourCell_up(sh, rng2.Row, rng2.Column, 4) & "##@+__+@##" + _
                                                    Me.neighbourCell_up(sh, rng2.Row, rng2.Column, 5))
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' The same as byRow turned sideways: one fld per row of each area, with the label text taken
    ''' from up to five cells to the left.
    ''' </summary>
    Private Sub selectCellSpec_byCol(ByVal sh As Worksheet, ByVal rng As Range, ByVal root As XmlElement)
        Try
            Dim node As XmlElement
            node = m_oXml.CreateElement("byCol")
            root.AppendChild(node)

            Dim j As Integer
            Dim k As Integer
            Dim d As Integer
            Dim c As Integer
            Dim rng1 As Range
            Dim rng2 As Range
            Dim sfld As String
            d = rng.Areas.Count
            For j = 1 To d
                rng1 = rng.Areas(j)
                k = rng1.Rows.Count
                For c = 1 To k
                    sfld = ""
                    rng2 = rng1.Cells(c, 1)
                    If rng2.Row > rng2.MergeArea.Row Then
                        Continue For
                    End If
                    ' The field spans the area's full width and is made taller by the merge's row
                    ' count.
                    sfld = sh.Range(rng2, rng1.Cells(c + rng2.MergeArea.Rows.Count - 1, rng1.Columns.Count)).Address
                    sfld = Replace(sfld, "$", "")
                    If sfld <> "" Then
                        Dim fld As XmlElement
                        fld = m_oXml.CreateElement("fld")
                        node.AppendChild(fld)
                        fld.SetAttribute("rng", sfld)
                        fld.SetAttribute("top", Me.neighbourCell_left(sh, rng2.Row, rng2.Column, 1) & "##@+__+@##" + _
                                                        Me.neighbourCell_left(sh, rng2.Row, rng2.Column, 2) & "##@+__+@##" + _
                                                        Me.neighbourCell_left(sh, rng2.Row, rng2.Column, 3) & "##@+__+@##" + _
                                                        Me.neighbourCell_left(sh, rng2.Row, rng2.Column, 4) & "##@+__+@##" + _
                                                        Me.neighbourCell_left(sh, rng2.Row, rng2.Column, 5))
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Row and Column come from the first area and the far corner from the last area's bottom-right
    ''' cell. For A1:C3,E5:F6 this gives r1=1, c1=1, r2=6, c2=6.
    ''' </summary>
    Private Sub selectCellSpec_cross(ByVal sh As Worksheet, ByVal rng As Range, ByVal root As XmlElement)
        Try
            Dim node As XmlElement
            node = m_oXml.CreateElement("cross")
            root.AppendChild(node)

            node.SetAttribute("rng", Replace(rng.Address, "$", ""))
            node.SetAttribute("r1", rng.Row)
            node.SetAttribute("c1", rng.Column)
            node.SetAttribute("r2", rng.Areas(rng.Areas.Count).Row + rng.Areas(rng.Areas.Count).Rows.Count - 1)
            node.SetAttribute("c2", rng.Areas(rng.Areas.Count).Column + rng.Areas(rng.Areas.Count).Columns.Count - 1)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gives one fld per cell. A merged block is reported once, by its top-left cell with the whole
    ''' merge address, and each fld carries the text of the four adjacent cells.
    ''' </summary>
    Friend Sub SelectCellSpec_1(ByVal sh As Worksheet, ByVal rng As Range, ByVal root As XmlElement)
        Try
            Dim node As XmlElement
            node = m_oXml.CreateElement("simple")
            root.AppendChild(node)

            Dim fld As XmlElement
            Dim sfld As String
            Dim sdn, srt, slt, sup As String
            Dim cell As Range
            For Each cell In rng.Cells
                sfld = ""
                If cell.MergeCells Then
                    If cell.MergeArea.Row = cell.Row And cell.MergeArea.Column = cell.Column Then
                        sfld = cell.MergeArea.Address
                    End If
                Else
                    sfld = cell.Address
                End If
                If sfld <> "" Then
                    sfld = Replace(sfld, "$", "")

                    slt = neighbourCell_left(sh, cell.Row, cell.Column, 1)
                    srt = neighbourCell_right(sh, cell.Row, cell.Column, 1)
                    sup = neighbourCell_up(sh, cell.Row, cell.Column, 1)
                    sdn = neighbourCell_down(sh, cell.Row, cell.Column, 1)

                    fld = m_oXml.CreateElement("fld")
                    node.AppendChild(fld)
                    fld.SetAttribute("address", sfld)
                    fld.SetAttribute("left", slt)
                    fld.SetAttribute("right", srt)
                    fld.SetAttribute("up", sup)
                    fld.SetAttribute("down", sdn)
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text Shift columns to the left, or empty text when that falls before column 1. A
    ''' merged start cell ignores Shift and uses the column just left of its merge.
    ''' </summary>
    Private Function neighbourCell_left(ByVal sh As Worksheet, ByVal r As Integer, ByVal c As Integer, Optional ByVal Shift As Integer = 1) As String
        neighbourCell_left = ""
        Dim r1, c1 As Integer
        If c - Shift <= 0 Then
            Exit Function
        End If
        Dim cell As Range
        Try
            Dim rr As Range
            cell = sh.Cells(r, c)
            r1 = r
            If cell.MergeCells Then
                c1 = cell.MergeArea.Column - 1
            Else
                c1 = c - Shift
            End If
            If c1 <= 0 Then
                neighbourCell_left = ""
                Exit Function
            End If
            rr = sh.Cells(r1, c1)
            ' A merged target counts only when its merge ends at that column, and then its
            ' top-left value is used; otherwise the result stays empty.
            If rr.MergeCells Then
                If rr.Column = rr.MergeArea.Column + rr.MergeArea.Columns.Count - 1 Then
                    neighbourCell_left = rr.MergeArea.Cells(1, 1).Value2
                End If
            Else
                neighbourCell_left = rr.Value2
            End If
        Catch ex As Exception
            neighbourCell_left = ""
        End Try
    End Function

    ''' <summary>
    ''' There is no bounds check. A column past the sheet edge makes Cells throw, and the Catch
    ''' returns empty text.
    ''' </summary>
    Private Function neighbourCell_right(ByVal sh As Worksheet, ByVal r As Integer, ByVal c As Integer, Optional ByVal Shift As Integer = 1) As String
        Dim r1, c1 As Integer
        Try
            Dim cell As Range
            Dim rr As Range
            cell = sh.Cells(r, c)
            r1 = r
            If cell.MergeCells Then
                c1 = cell.MergeArea.Column + cell.MergeArea.Columns.Count
            Else
                c1 = c + Shift
            End If
            rr = sh.Cells(r1, c1)
            ' Any cell of a merged target gives that merge's top-left value.
            If rr.MergeCells Then
                rr = rr.MergeArea.Cells(1, 1)
            End If
            neighbourCell_right = rr.Value2
        Catch ex As Exception
            neighbourCell_right = ""
        End Try
    End Function

    ''' <summary>
    ''' The same as neighbourCell_left in the row direction: above row 1 gives empty text, and a
    ''' merged cell looks at the row just above its merge.
    ''' </summary>
    Private Function neighbourCell_up(ByVal sh As Worksheet, ByVal r As Integer, ByVal c As Integer, Optional ByVal Shift As Integer = 1) As String
        neighbourCell_up = ""
        Dim r1, c1 As Integer
        If r - Shift <= 0 Then
            neighbourCell_up = ""
            Exit Function
        End If
        Dim cell As Range
        Try
            Dim rr As Range
            cell = sh.Cells(r, c)
            c1 = c
            If cell.MergeCells Then
                r1 = cell.MergeArea.Row - 1
            Else
                r1 = r - Shift
            End If
            If r1 <= 0 Then
                neighbourCell_up = ""
                Exit Function
            End If
            rr = sh.Cells(r1, c1)
            If rr.MergeCells Then
                ' Only a merge whose last row is the target row gives a value, which is its
                ' top-left cell.
                If rr.Row = rr.MergeArea.Row + rr.MergeArea.Rows.Count - 1 Then
                    neighbourCell_up = rr.MergeArea.Cells(1, 1).Value2
                End If
            Else
                neighbourCell_up = rr.Value2
            End If
        Catch ex As Exception
            neighbourCell_up = ""
        End Try
    End Function

    ''' <summary>
    ''' A merged cell looks at the row just below its merge, and errors such as rows past the sheet
    ''' end give empty text.
    ''' </summary>
    Private Function neighbourCell_down(ByVal sh As Worksheet, ByVal r As Integer, ByVal c As Integer, Optional ByVal Shift As Integer = 1) As String
        Dim r1, c1 As Integer
        Try
            Dim cell As Range
            Dim rr As Range
            cell = sh.Cells(r, c)
            c1 = c
            If cell.MergeCells Then
                r1 = cell.MergeArea.Row + cell.MergeArea.Rows.Count
            Else
                r1 = r + Shift
            End If
            rr = sh.Cells(r1, c1)
            If rr.MergeCells Then
                rr = rr.MergeArea.Cells(1, 1)
            End If
            neighbourCell_down = rr.Value2
        Catch ex As Exception
            neighbourCell_down = ""
        End Try
    End Function
End Class
