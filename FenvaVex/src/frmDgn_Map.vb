' Edits a navigation map's name and the objects it links to. ShowAndReturn connects the repository
' and loads the map, or creates a new one for id 0. It then lists every template, query and map
' except the map itself. For each one it keeps a cESMapItem in m_aItems at the same index as its
' row in lstItems, and checks the rows the map already holds. Save rebuilds the map's Items from
' the checked rows and saves through the same repository, showing the repository's error when that
' fails.
Namespace FenvaVex
''' <summary>
''' A navigation map (导航图): its name and its boxes, one a template, custom query or other map the user
''' opens from it (the workbench's navigation, Uo_Map). Saved through cESMapRepo.
''' </summary>
Friend Class frmDgn_Map
    Inherits frmAdm_SMForm

    Private ReadOnly txtName As TextBox = AddField(ResourceControl.LoadResString("R60086", "导航名称"), New TextBox With {.Name = "txtName"})
    Private ReadOnly lstItems As CheckedListBox = AddField("", New CheckedListBox With {.Name = "lstItems", .CheckOnClick = True}, 240)
    Private ReadOnly m_oRepo As New cESMapRepo
    Private m_oMap As cESMap
    Private ReadOnly m_aItems As New List(Of cESMapItem)

    ''' <summary>The map mapId (0: a new one); OK when it was saved.</summary>
    Public Overloads Function ShowAndReturn(ByVal mapId As Integer) As DialogResult
        m_oRepo.Connect(g_newConnState)
        m_oMap = If(mapId = 0, New cESMap, m_oRepo.GetOne(mapId))
        If m_oMap Is Nothing Then
            ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, "")
            Return DialogResult.Cancel
        End If
        Me.Text = "导航图 - " & m_oMap.MapName
        txtName.Text = m_oMap.MapName
        ' The array is indexed directly by o.ObjType, so each listed type's numeric value must lie
        ' between 0 and 5.
        Dim kinds() As String = {"", "模板", "查询", "", "", "导航图"}
        Dim had As List(Of cESMapItem) = m_oMap.Items
        For Each o As cBO In SimpleQry.GetAllBOs(0, 0, 0, CESEnum_objType.Tmp, CESEnum_objType.Query, CESEnum_objType.Map)
            ' The edited map is skipped so it cannot link to itself; a new map has id 0, so
            ' nothing is skipped.
            If o.ObjId = mapId Then Continue For
            ' GetAllBOs was asked only for these three kinds, so anything that is not Tmp or Query
            ' is taken as "Map".
            Dim toType As String = If(o.ObjType = CESEnum_objType.Tmp, "Tmp", If(o.ObjType = CESEnum_objType.Query, "Qry", "Map"))
            m_aItems.Add(New cESMapItem With {.ToType = toType, .ObjId = o.ObjId, .Text = o.Name})
            ' Row i here and m_aItems(i) describe the same object, and Save depends on that. A row
            ' starts checked when a stored item has the same ObjId; the type is not compared.
            lstItems.Items.Add(kinds(o.ObjType) & ": " & o.Name, had.Exists(Function(i) i.ObjId = o.ObjId))
        Next
        Return Me.ShowDialog()
    End Function

    Protected Overrides Function Save() As Boolean
        If txtName.Text.Trim = "" Then
            ErrorControl.EchoError(-1, "导航名称不能为空", Me.Text)
            txtName.Focus()
            Return False
        End If
        m_oMap.MapName = txtName.Text.Trim
        Dim items As New List(Of cESMapItem)
        ' Each checked row index maps back to its cESMapItem, so the saved items follow the order
        ' of the list.
        For Each i As Integer In lstItems.CheckedIndices
            items.Add(m_aItems(i))
        Next
        m_oMap.Items = items
        If m_oRepo.Save(m_oMap) Then Return True
        ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
        Return False
    End Function
End Class
End Namespace
