' Lets the user pick one data table, returning its id, name and mapped entity ids to the caller.
' ShowAndReturn seeds the fields and shows the form modally. Load fetches the designer's tables
' and menu and builds a tree of fixed root folders plus the menu hierarchy; when a name was passed
' in, it selects a matching node and grid row. Selecting a tree node refills the grid through
' ShowTables with the tables that fit that node. A row click fills the text box and entity ids,
' and OK turns the name into a table id before closing. Every later filter reuses the table
' collection and menu list loaded at start.
Namespace FenvaVex
Partial Friend Class frmDgn_RuleUpd_Table
    Inherits BaseDialogForm
	
	''' <summary>
	''' These three fields carry the caller's values in and the chosen values out; ShowAndReturn
	''' copies them back only when the dialog ends with OK.
	''' </summary>
	Private m_iDtId As Integer 
	Private m_sDtName As String 
	Private m_sRtId As String

	''' <summary>
	''' Replaced in Load by the designer's table list; every grid filter and the OK lookup read from
	''' it.
	''' </summary>
	Private m_oTabs As New ESDBTables
	''' <summary>
	''' Replaced in InitTree by the designer's menu items; GetRtIdsFromMenu scans it again for each
	''' non-leaf selection.
	''' </summary>
	Private m_oMenu As New cMenus

	''' <summary>
	''' Root tree node keys are "N" plus these values, e.g. NodAll gives "N1" and NodTmp gives "N5";
	''' menu nodes use "T" plus the menu item id instead.
	''' </summary>
	Private Enum CESEnum_TreeNode
		NodAll = 1
		NodOuter = 2
		NodSys = 3
		NodIndep = 4
		NodTmp = 5
	End Enum
    ''' <summary>
    ''' Built in InitTree as a comma list of every menu item id, and used by the "Tmp" filter in
    ''' ShowTables.
    ''' </summary>
    Private m_sRtIds As String '菜单设置拥有的实体

	''' <summary>
	''' The ByRef arguments are both input (an existing table name preselects it on load) and
	''' output, written back only on OK.
	''' </summary>
	Public Overloads Function ShowAndReturn(ByRef iDtId As Integer, ByRef sDtName As String, ByRef sRtId As String) As System.Windows.Forms.DialogResult
        m_iDtId = iDtId
        m_sDtName = sDtName
        m_sRtId = sRtId
        ' The fields can change while the form is shown, so they are copied back only after the
        ' modal call returns.
        Dim dr As DialogResult = ShowDialog()
        If dr = Windows.Forms.DialogResult.OK Then
            iDtId = m_iDtId
            sDtName = m_sDtName
            sRtId = m_sRtId
        End If
        Return dr
    End Function
	
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
		Me.Close()
	End Sub
	
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		On Error GoTo ErrorHandler
        m_iDtId = 0
        m_sDtName = ""
        m_sDtName = txtTb.Text
        ' Looks the name up in the loaded tables; if the lookup or the cast fails, control jumps
        ' to ErrorHandler, so DialogResult is not set and the dialog stays open.
        m_iDtId = DirectCast(m_oTabs.Item(m_sDtName), cPureDt).Id
        ' An empty name only shows a message; execution still goes on to set OK and close.
        If Len(m_sDtName) = 0 Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R29304"))
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
		Exit Sub
' Reports the error and leaves the sub without closing the form.
ErrorHandler: 
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
	End Sub
	
    Private Sub frmDgn_RuleUpd_Table_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim sTmp As String
		Dim sIds() As String
		Dim i As Integer
		Dim oTab As ESDBTable
		Dim oNode As TreeNode

		On Error GoTo ErrorHandler

        ' Load must fill m_oTabs before InitTree and the preselection below, because both the grid
        ' filters and the name lookup read it.
        m_oTabs = SimpleQry.GetTablesForDesigner(g_newConnState.loginInfo.userId, False, True, False)
        Me.InitGrid()
		
		Call InitTree()
		
        If m_sDtName <> "" Then
            txtTb.Text = m_sDtName
            cmdOk.Enabled = True
            '打开已有的表
            oTab = m_oTabs.Item(m_sDtName)
            If Not oTab Is Nothing Then
                ' MapByRtIds is a comma list of entity ids; the first id that has a "T" menu node
                ' in the tree decides which node to select.
                sIds = Split(oTab.MapByRtIds, ",")
                oNode = Nothing
                For Each sTmp In sIds
                    oNode = tvTb.GetNode("T" & sTmp)
                    If Not (oNode Is Nothing) Then
                        Exit For
                    End If
                Next
                ' With no matching menu node, the root node at index 1 is selected instead.
                If oNode Is Nothing Then
                    oNode = tvTb.Nodes.Item(1)
                End If
                '选中第一个对象节点
                tvTb.SelectedNode = oNode
                '刷新 grid
                Call tvTb_AfterSelect(tvTb, New System.Windows.Forms.TreeViewEventArgs(oNode))
                '定位到已打开的表名
                i = grdTb.FindRow(1, m_sDtName, 0)
                If i >= 0 Then
                    grdTb.SelectedRow(i)
                End If
            End If
        End If
        ' The search control is bound to the grid only after the grid has its columns and rows.
        uo_Search.Grid = grdTb
		uo_Search.HideResult()

ExitHandler:
		Exit Sub
ErrorHandler: 
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
		Resume ExitHandler
	End Sub
	
    Private Sub InitGrid()
        ''初始化，包括网格的 listfield 的设置
        Me.grdTb.ClearCols()
        ' Column 1 holds the table name and column 2 the mapped entity ids; the zero width hides
        ' column 2, which is read back in grdTb_CellClick.
        Me.grdTb.AddCol(ResourceControl.LoadResString("R37510", "数据表"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.essTextBox, Ocx11.MyGrid.CESEnum_GridColDataType.EssString,
                        DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
        Me.grdTb.AddCol("rtid", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.essTextBox, Ocx11.MyGrid.CESEnum_GridColDataType.EssString,
                        DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
    End Sub

	Private Sub InitTree()
        ' Only the All, Outer and Tmp roots are created here; menu folders and items are all
        ' attached under the Tmp root ("N5") by TmpClass.
        tvTb.AddNode("N" & CStr(CESEnum_TreeNode.NodAll), ResourceControl.LoadResString("R36816"), "",
                     "folder", "", False, False, False)
        tvTb.AddNode("N" & CStr(CESEnum_TreeNode.NodOuter), ResourceControl.LoadResString("R36817"), "",
                     "folder", "", False, False, False)

        tvTb.AddNode("N" & CStr(CESEnum_TreeNode.NodTmp), ResourceControl.LoadResString("R36820"), "",
                     "folder", "", False, False, False)
        tvTb.Nodes(0).Expand()

        ' Each menu item id is added to m_sRtIds, but a node is made only if no "T" node with that
        ' id exists yet, because TmpClass may already have created it as a folder for an earlier
        ' item's path.
        m_oMenu = SimpleQry.GetMenuOfDesigner(g_newConnState.loginInfo.userId, False, True, False)
        For i As Integer = 0 To m_oMenu.Count - 1
            Dim oMi As CESType_ESMenuItem = m_oMenu.Item(i)
            m_sRtIds = IIf(m_sRtIds = "", oMi.Id, m_sRtIds & "," & oMi.Id)
            Dim sMPath As String
            Dim sFPath As String
            Dim sFatherKey As String
            Dim sTmps() As String
            If tvTb.GetNode("T" & oMi.Id) Is Nothing Then
                If oMi.Path = "" Then
                    sMPath = ""
                Else
                    ' Path is wrapped in delimiters that are stripped here, e.g. ".10.20." becomes
                    ' "10.20", whose last segment "20" is the parent key.
                    sMPath = Mid(oMi.Path, 2, Len(oMi.Path) - 2)
                End If
                If sMPath = "" Then
                    sFatherKey = ""
                Else
                    sTmps = Split(sMPath, ".")
                    sFatherKey = sTmps(UBound(sTmps))

                End If
                ' An empty parent key puts the item straight under the Tmp root.
                TmpClass(oMi.Id, oMi.Name, sFatherKey, oMi.Menu, sMPath, oMi.MenuPath)
            End If
            oMi = Nothing
        Next

        tvTb.SelectedNode = tvTb.Nodes("N" & CStr(CESEnum_TreeNode.NodAll))
    End Sub
	
	'UPGRADE_NOTE: text 已升级到 text_Renamed。
    Private Sub TmpClass(ByVal key As String, ByVal text_Renamed As String, ByVal fKey As String, ByVal menu As String, ByVal menuPath As String, _
                         ByVal fullPath As String)
		' Adds one menu item node, first creating any missing ancestor folders so the item always
		' lands under its parent key.
		Dim FId As String
		
		If fKey = "" Then
            tvTb.AddNode("T" & key, text_Renamed, "N" & (CInt(CESEnum_TreeNode.NodTmp)), "tmp", "", False, False, False)
        Else
            FId = "T" & fKey
            If tvTb.GetNode(FId) Is Nothing Then
                If menuPath = "" Then
                    tvTb.AddNode(FId, menu, "N" & CStr(CESEnum_TreeNode.NodTmp), "folder", "", False, False, False)
                    tvTb.AddNode("T" & key, text_Renamed, FId, "tmp", "", False, False, False)
                Else
                    ' Segments of menuPath (dot-separated ids) pair by index with fullPath
                    ' (comma-separated captions), e.g. "10.20" with "A,B" gives T10 "A" under N5
                    ' and T20 "B" under T10.
                    Dim tmp() As String = Split(menuPath, ".")
                    Dim tmp1() As String = Split(fullPath, ",")
                    Dim tmpParent As String
                    tmpParent = "N" & (CInt(CESEnum_TreeNode.NodTmp))
                    ' tmpParent moves on even when a folder already exists, so existing ancestors
                    ' are reused and the chain stays linked.
                    For i As Integer = 0 To UBound(tmp)
                        If tvTb.GetNode("T" & tmp(i)) Is Nothing Then
                            tvTb.AddNode("T" & tmp(i), tmp1(i), tmpParent, "folder", "", False, False, False)
                        End If
                        tmpParent = "T" & tmp(i)
                    Next
                    ' The parent FId is the last segment's node, created by the loop above.
                    tvTb.AddNode("T" & key, text_Renamed, FId, "tmp", "", False, False, False)
                End If
            Else
                tvTb.AddNode("T" & key, text_Renamed, FId, "tmp", "", False, False, False)
            End If

        End If
    End Sub


    ''' <summary>
    ''' Double-click takes the current row's name and runs the same OK path, so the same lookup and
    ''' error handling apply.
    ''' </summary>
    Private Sub grdTb_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles grdTb.MouseDoubleClick
        ''双击选择self
        txtTb.Text = grdTb.Text(grdTb.CurrentRowIndex, 1)
        Me.cmdOk_Click(cmdOk, New System.EventArgs())
    End Sub

	Private Sub grdTb_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdTb.CellClick
		' RowIndex is -1 for header clicks, so those and an empty grid are ignored.
		If grdTb.RowCount = 0 OrElse e.RowIndex < 0 Then
			Return
		End If
		txtTb.Text = grdTb.Text(e.RowIndex, 1)
		' m_sRtId receives the table's whole MapByRtIds text from the hidden column, so it can
		' hold several comma-separated ids.
		m_sRtId = grdTb.Text(e.RowIndex, 2)
		cmdOk.Enabled = True
    End Sub

    '根据不同确定Tree选择节点，确定显示表
    Private Sub tvTb_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvTb.AfterSelect
		Dim sText As String

        sText = e.Node.Text
        ' Dispatch compares the node's displayed caption with the root captions, so any other
        ' node, meaning every menu folder or item, falls to "Other".
        Select Case sText
            Case ResourceControl.LoadResString("R36816")
                ShowTables("All")
            Case ResourceControl.LoadResString("R36817")
                ShowTables("Outer")
            Case ResourceControl.LoadResString("R36818")
                ShowTables("Sys")
            Case ResourceControl.LoadResString("R36820")
                ShowTables("Tmp")
            Case Else '串联查询的分类
                ShowTables("Other", e.Node)
        End Select
	End Sub

	Private Sub ShowTables(ByVal sType As String, Optional ByVal node As System.Windows.Forms.TreeNode = Nothing)
        With Me.grdTb
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R37510", "数据表"), 200, Ocx11.MyGrid.CESEnum_GridColEditStyle.essTextBox, Ocx11.MyGrid.CESEnum_GridColDataType.EssString,
                        DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("rtId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.essTextBox, Ocx11.MyGrid.CESEnum_GridColDataType.EssString,
                        DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            ' Rows are reset here; every filter below except "All" grows the grid one row per
            ' match.
            .RowCount = 0
        End With

        Dim k As Integer = m_oTabs.Count
        If k = 0 Then
            Exit Sub
        End If

		Dim i As Integer
        Dim j As Integer
		Dim s As String
		With m_oTabs
            Select Case sType
                Case "All"
                    Me.grdTb.RowCount = k
                    For i = 0 To k - 1
                        Me.grdTb.Text(i, 1) = DirectCast(.Item(i), cPureDt).Name
                        Me.grdTb.Text(i, 2) = .Item(i).MapByRtIds
                    Next i
                Case "Outer"
                    For i = 0 To k - 1
                        ' The "Outer" filter keeps only tables whose FdsName is not empty.
                        If DirectCast(.Item(i), cPureDt).FdsName <> "" Then
                            Me.grdTb.RowCount = Me.grdTb.RowCount + 1
                            Me.grdTb.Text(Me.grdTb.RowCount - 1, 1) = DirectCast(.Item(i), cPureDt).Name
                            Me.grdTb.Text(Me.grdTb.RowCount - 1, 2) = .Item(i).MapByRtIds
                        End If
                    Next i
                Case "Tmp"
                    j = k - 1
                    For i = 0 To j
                        ' The "Tmp" filter keeps tables that share at least one entity id with any
                        ' menu item.
                        If PubFunc.SetsHasIntersection(m_sRtIds, .Item(i).MapByRtIds, ",") Then
                            Me.grdTb.RowCount = Me.grdTb.RowCount + 1
                            Me.grdTb.Text(Me.grdTb.RowCount - 1, 1) = DirectCast(.Item(i), cPureDt).Name
                            Me.grdTb.Text(Me.grdTb.RowCount - 1, 2) = .Item(i).MapByRtIds
                        End If
                    Next
                Case "Other" '串联查询等
                    If node.Nodes.Count = 0 Then
                        For i = 0 To k - 1
                            ' For a leaf node, the key minus its "T" prefix is the entity id;
                            ' wrapping both sides in commas makes "12" match ",3,12," but not
                            ' ",112,".
                            If InStr("," & .Item(i).MapByRtIds & ",", "," & Mid(node.Name, 2) & ",") <> 0 Then
                                Me.grdTb.RowCount = Me.grdTb.RowCount + 1
                                Me.grdTb.Text(Me.grdTb.RowCount - 1, 1) = DirectCast(.Item(i), cPureDt).Name
                                Me.grdTb.Text(Me.grdTb.RowCount - 1, 2) = .Item(i).MapByRtIds
                            End If
                        Next
                    Else
                        '串联查询的第二层
                        s = GetRtIdsFromMenu()
                        ' For a folder node, the filter uses the ids of every menu item under that
                        ' folder, collected by GetRtIdsFromMenu.
                        For i = 0 To k - 1
                            If PubFunc.SetsHasIntersection(s, .Item(i).MapByRtIds, ",") Then
                                Me.grdTb.RowCount = Me.grdTb.RowCount + 1
                                Me.grdTb.Text(Me.grdTb.RowCount - 1, 1) = DirectCast(.Item(i), cPureDt).Name
                                Me.grdTb.Text(Me.grdTb.RowCount - 1, 2) = .Item(i).MapByRtIds
                            End If
                        Next
                    End If
            End Select

		End With
	End Sub
	
    ''获取指定菜单下的实体
    Private Function GetRtIdsFromMenu() As String
        ' Returns a comma list of menu item ids whose Path equals the current node's id or
        ' contains it as ".id.", e.g. node T20 matches path ".10.20.". It reads tvTb.CurrentNode
        ' rather than a passed node.
        Dim i As Integer
        Dim s As String
        s = ""

        For i = 0 To m_oMenu.Count - 1
            Dim oMi As CESType_ESMenuItem = m_oMenu.Item(i)
            ''当前节点有子菜单，查询当前节点的路径下的所有实体
            If Mid(tvTb.CurrentNode.Name, 2) = oMi.Path Or _
             InStr(1, oMi.Path, "." & Mid(tvTb.CurrentNode.Name, 2) & ".") > 0 Then
                ' Ids are joined with commas so the result can go straight into
                ' SetsHasIntersection.
                s = IIf(s = "", oMi.Id, s & "," & oMi.Id)
            End If
            oMi = Nothing
        Next
        GetRtIdsFromMenu = s
    End Function


End Class
End Namespace
