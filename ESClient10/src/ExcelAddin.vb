Imports System.Xml
Imports Microsoft.Office.Interop

''' <summary>
''' What the add-in reads of Excel itself: the shapes of the book, the built-in menus of the
''' command-bar interface, the right-click bars the add-in extends, the kind of the active sheet.
''' </summary>
Public Module ExcelAddin
    ''' <summary>
    ''' The shapes of the active sheet (all sheets with isAll) as &lt;shapes&gt;&lt;shape id sheet name
    ''' type left top width height/&gt;...; each shape is kept in table under its id ("sheet_shapeId").
    ''' </summary>
    Public Function GetShapeAttribute(ByVal isAll As Boolean, ByVal table As Hashtable) As String
        Dim doc As New XmlDocument
        Dim root As XmlElement = doc.AppendChild(doc.CreateElement("shapes"))
        For Each sh As Excel.Worksheet In m_oXl.ActiveWorkbook.Worksheets
            If Not isAll AndAlso sh IsNot m_oXl.ActiveSheet Then Continue For
            For Each shp As Excel.Shape In sh.Shapes
                Dim id As String = sh.Index & "_" & shp.ID
                table(id) = shp
                Dim e As XmlElement = root.AppendChild(doc.CreateElement("shape"))
                e.SetAttribute("id", id)
                e.SetAttribute("sheet", sh.Index.ToString)
                e.SetAttribute("name", shp.Name)
                e.SetAttribute("type", CInt(shp.Type).ToString)
                e.SetAttribute("left", shp.Left.ToString)
                e.SetAttribute("top", shp.Top.ToString)
                e.SetAttribute("width", shp.Width.ToString)
                e.SetAttribute("height", shp.Height.ToString)
            Next
        Next
        Return doc.OuterXml
    End Function

    ''' <summary>The built-in menus of the command-bar interface follow the menu style (TabVisible).</summary>
    Public Sub dealExlMenu()
        modAddin.dealExlMenu(CustomUIState.TabVisible, CESEnum_ExlMenu.TabFile, CESEnum_ExlMenu.TabEdit, CESEnum_ExlMenu.TabView,
                             CESEnum_ExlMenu.TabInsert, CESEnum_ExlMenu.TabFormat, CESEnum_ExlMenu.TabTool, CESEnum_ExlMenu.TabData,
                             CESEnum_ExlMenu.TabWindow, CESEnum_ExlMenu.TabHelp, CESEnum_ExlMenu.TabGraph)
    End Sub

    ''' <summary>Whether the active sheet is not a worksheet (a chart, say).</summary>
    Public Function activeNotWorkSheet() As Boolean
        Return Not TypeOf m_oXl.ActiveSheet Is Excel.Worksheet
    End Function

    ''' <summary>
    ''' The positions of the right-click bars: the cell bar (iD) and its page-break-view twin (id1),
    ''' the list bar (listId) and its twin (listId1); Nothing where Excel has no such bar.
    ''' </summary>
    Public Sub cellPopupId_(ByRef iD As Object, ByRef id1 As Object, ByRef listId As Object, ByRef listId1 As Object)
        Dim cells As New List(Of Integer)
        Dim lists As New List(Of Integer)
        For i As Integer = 1 To m_oXl.CommandBars.Count
            Select Case m_oXl.CommandBars(i).Name
                Case "Cell" : cells.Add(i)
                Case "List Range Popup" : lists.Add(i)
            End Select
        Next
        If cells.Count > 0 Then iD = cells(0)
        If cells.Count > 1 Then id1 = cells(1)
        If lists.Count > 0 Then listId = lists(0)
        If lists.Count > 1 Then listId1 = lists(1)
    End Sub
End Module
