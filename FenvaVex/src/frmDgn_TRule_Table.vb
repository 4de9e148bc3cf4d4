' A modal dialog where the user picks data tables and attribute tables for a rule and defines
' field-to-field joins between them. A caller passes the current selection and join XML into a
' ShowAndReturn overload. That overload stores them in the m_ fields, shows the form, and copies
' the rebuilt values back only when the result is OK. On load the form fetches all tables, builds
' a category tree (all, outer, system, views, rule templates) and fills the chosen list; selecting
' a tree node calls ShowTables to list the not-yet-chosen tables of that category in grdNtables.
' Tables move between grdNtables and grdYtables through the add/remove buttons and double-clicks,
' and each move refreshes the table dropdowns of the join grid grd. On OK, Valid checks the joins,
' and cmdOk_Click turns the chosen tables into comma lists and the joins into a joins XML element.
Option Strict Off
Option Explicit On

Namespace FenvaVex
Friend Class frmDgn_TRule_Table
	Inherits BaseDialogForm
	'已选择的数据表列表
	Dim m_sSelectedDS As String
	Dim m_sSelectedCAXDS As String '(附加属性表ds1,ds2,...)
	Dim m_sSelectedCAXDts As String '(附加属性表dt1,dt2,...)
	''' <summary>
	''' Attribute table type carried in and out by the first ShowAndReturn overload; cmdOk_Click
	''' does not change it, so OK returns the value that was passed in.
	''' </summary>
	Dim m_iCaxType As Integer
	'表间关联
	Dim m_sJoin As String
	
	''' <summary>
	''' Looked up both by position and by table name; ShowTables lists from it, and GetTable fills
	''' field lists on its entries on demand.
	''' </summary>
	Dim m_oDbTables As ESDBTables 'All db tables
    ''' <summary>
    ''' Searched by name wherever m_oDbTables has no match; a table resolved here is treated as an
    ''' attribute table (IsCax 1).
    ''' </summary>
    Dim m_oCAXTables As ESDBTables '所有选择的附加属性表
	
	''' <summary>
	''' Comma list of rule ids from the menu, without the excluded rule, built by InitTree; the Tmp
	''' category lists tables whose MapByRtIds shares any id with it.
	''' </summary>
	Dim m_sRtIds As String
    ''' <summary>
    ''' Rule menu items loaded in InitTree; their Path values place rules in the tree, and
    ''' GetRtIdsFromMenu matches folder ids against them.
    ''' </summary>
    Dim m_oMenu As New cMenus 'Menu

    '要排除的规则Id
    Dim m_sExceptRtId As String
    '要排除的数据表Id列表
    Dim m_sExceptDtIds As String = ""
	
	''' <summary>
	''' Tree keys are "N" plus these values, e.g. NodView gives "N6"; tv_AfterSelect maps the key
	''' back to a ShowTables category, and NodOtherUnderTmp ("N0") holds rules with no class path.
	''' </summary>
	Private Enum CESEnum_TreeNode
		NodOtherUnderTmp = 0
		NodAll = 1
		NodOuter = 2
		NodSys = 3
		NodIndep = 4
		NodTmp = 5
        NodView = 6
		NodCax = 7
	End Enum
	
	''' <summary>
	''' Data column indexes of grd as used by Text and SetRow, starting at 1; T1Type and T2Type are
	''' zero-width columns holding 0 for a data table and 1 for an attribute table.
	''' </summary>
	Private Enum CESEnum_GrdCol
		GrdColT1 = 1
		GrdColF1
		GrdColOP
		GrdColT2
		GrdColF2
		GrdColT1Type
		GrdColT2Type
	End Enum
	
	''' <summary>
	''' Columns of grdNtables and grdYtables: only DispName is visible. RealName holds the table Id
	''' for data tables and the real name for attribute tables, and it is what ShowTables and
	''' AddTable compare to hide chosen tables.
	''' </summary>
	Private Enum CESEnum_grdTablesCol
		DispName = 1
		IsCax = 2
		RealName = 3
	End Enum
	
	''' <summary>
	''' Editing control whose text grd_CellEndEdit writes back into the cell; while it is Nothing
	''' that handler does nothing.
	''' </summary>
	Private m_oFld As System.Windows.Forms.DataGridViewComboBoxEditingControl
	''' <summary>
	''' Table name of a T1 or T2 cell captured on click, so grd_SelectedIndexChanged can tell
	''' whether the table really changed and the field on that side must be cleared.
	''' </summary>
	Private m_sCellText As String
	'tree state
	Private Structure stateSet
		Dim NodeType As String
		Dim ItemKey As String
	End Structure
	
	Private m_oState As stateSet
	
	''' <summary>
	''' Stores the caller's values in fields for the Load handlers and shows the form modally. The
	''' rebuilt values are written back to the ByRef arguments only on OK; on Cancel the caller's
	''' variables stay untouched.
	''' </summary>
	Public Overloads Function ShowAndReturn(ByRef selectedDS As String, ByRef join As String, ByRef caxType As Integer, ByRef selectedCAXDS As String, ByRef selectedCAXDts As String, Optional ByVal exceptRtId As String = "") As System.Windows.Forms.DialogResult
		m_sSelectedDS = selectedDS
		m_sSelectedCAXDS = selectedCAXDS
		m_sSelectedCAXDts = selectedCAXDts
		m_iCaxType = caxType
		m_sJoin = join
		
		'要排除的规则Id（当读表来自于其它表时，不应再出现本规则id）
		m_sExceptRtId = exceptRtId
		
        ShowAndReturn = Me.ShowDialog()
        If ShowAndReturn = System.Windows.Forms.DialogResult.OK Then
            selectedDS = m_sSelectedDS
            selectedCAXDS = m_sSelectedCAXDS
            selectedCAXDts = m_sSelectedCAXDts
            caxType = m_iCaxType

            join = m_sJoin
        End If
    End Function
	
	''' <summary>
	''' The rule dialogs' form (WebApi reader/writer, stored procedure): the tables and their joins,
	''' then the attribute tables (their lists, whether offered, their CAD type: 0 none).
	''' </summary>
	Public Overloads Function ShowAndReturn(ByRef selectedDS As String, ByRef join As String, ByRef selectedCAXDS As String, ByRef selectedCAXDts As String, ByVal withCax As Boolean, ByVal caxType As Integer) As System.Windows.Forms.DialogResult
		' Reorders the arguments and forwards to the first overload with no rule excluded.
		Return ShowAndReturn(selectedDS, join, caxType, selectedCAXDS, selectedCAXDts)
	End Function
	
	''' <summary>
	''' Variant for callers that need only data tables and joins. The attribute fields keep whatever
	''' they already hold, and on OK only the table list and the join XML are returned.
	''' </summary>
	Public Overloads Function ShowAndReturn(ByRef sSelectedDS As String, ByRef sJoin As String, Optional ByVal exceptRtId As String = "") As System.Windows.Forms.DialogResult

        m_sSelectedDS = sSelectedDS
		m_sJoin = sJoin
		
		'要排除的规则Id（当读表来自于其它表时，不应再出现本规则id）
		m_sExceptRtId = exceptRtId
		
        ShowAndReturn = Me.ShowDialog()
        If ShowAndReturn = System.Windows.Forms.DialogResult.OK Then
            sSelectedDS = m_sSelectedDS

            sJoin = m_sJoin
        End If
    End Function
	
	Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
		' Moves the current available row to the chosen list, then rebuilds the T1/T2 dropdowns so
		' the new table can be joined.
		GrdChanged(grdNtables, grdYtables)
		GrdCol()
	End Sub
	
	Private Sub cmdAddAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddAll.Click
		Dim I As Integer
		Dim lCount As Integer
		
		lCount = grdNtables.RowCount
		If lCount = 0 Then Exit Sub
		
		' Copies every available row with its hidden IsCax and RealName values, then empties the
		' source list in one step instead of removing rows one by one.
		With grdYtables
			For I = 0 To lCount - 1
				.RowCount = .RowCount + 1
                .SetRow(.RowCount - 1, grdNtables.Text(I, CESEnum_grdTablesCol.DispName), grdNtables.Text(I, CESEnum_grdTablesCol.IsCax), grdNtables.Text(I, CESEnum_grdTablesCol.RealName))
			Next 
		End With
		
		grdNtables.RowCount = 0
		GrdCol()
	End Sub
	
	Private Sub cmdAddJoin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddJoin.Click
        grd.RowCount = grd.RowCount + 1
        ' A new join row starts with the "=" operator; its tables and fields are picked
        ' afterwards.
        grd.Text(grd.RowCount - 1, CESEnum_GrdCol.GrdColOP) = "="
		
		' RowCount was just incremented, so this test always takes the enabling branch.
		If grd.RowCount > 0 Then
			cmdDelJoin.Enabled = True
		Else
			cmdDelJoin.Enabled = False
		End If
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	Private Sub cmdDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDel.Click
		' Joins that reference the table are removed before it leaves the chosen list, so no join
		' row names a table that is no longer chosen.
		IfDelJoin()
		GrdChanged(grdYtables, grdNtables)
		GrdCol()
	End Sub
	
	Private Sub IfDelJoin()
		Dim sTab As String
		Dim i As Integer
		' Uses the display name because join rows store table names, not ids; an empty name leaves
		' the joins alone.
		sTab = grdYtables.Text(grdYtables.CurrentRowIndex, CESEnum_grdTablesCol.DispName)
		If (sTab = "") Then Exit Sub
        ' Walks backward so that removing a row does not shift the rows still to be checked.
        For i = grd.RowCount - 1 To 0 Step -1
            If grd.Text(i, CESEnum_GrdCol.GrdColT1) = sTab Or grd.Text(i, CESEnum_GrdCol.GrdColT2) = sTab Then
                grd.Rows.RemoveAt(i)
            End If
		Next 
		cmdDelJoin.Enabled = (grd.RowCount > 0)
	End Sub
	
	Private Sub cmdDelAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelAll.Click
		Dim I As Integer
		Dim lCount As Integer
		
		lCount = grdYtables.RowCount
		If lCount = 0 Then Exit Sub
		
		With grdNtables
			For I = 0 To lCount - 1
				.RowCount = .RowCount + 1
                .SetRow(.RowCount - 1, grdYtables.Text(I, CESEnum_grdTablesCol.DispName), grdYtables.Text(I, CESEnum_grdTablesCol.IsCax), grdYtables.Text(I, CESEnum_grdTablesCol.RealName))
			Next 
		End With
		
		' Clearing all chosen tables leaves no table for any join to refer to, so every join row
		' is dropped as well.
		grdYtables.RowCount = 0
		grd.RowCount = 0
		cmdDelJoin.Enabled = False
		GrdCol()
	End Sub
	
	Private Sub cmdDelJoin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelJoin.Click
		Dim I As Long
		If grd.RowCount = 0 Then Exit Sub

		' Removes each selected join row, working from the end of the selection collection.
		For I = grd.SelectedRows.Count - 1 To 0 Step -1
            grd.Rows.RemoveAt(grd.SelectedRows.Item(I).Index)
		Next 
        If grd.RowCount = 0 Then
			cmdDelJoin.Enabled = False
        End If
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        On Error GoTo ErrHandler
        ' When validation fails nothing is changed: Valid has already shown the error and the
        ' dialog stays open.
        If Not Valid() Then Exit Sub
        ' Outputs are rebuilt from scratch from the chosen grid, so tables removed during this
        ' session do not linger.
        m_sSelectedDS = "" '选择的数据表列表
        m_sSelectedCAXDS = ""
        m_sSelectedCAXDts = ""
        m_sJoin = "" '表间关联

        Dim I As Integer
        If grdYtables.RowCount > 0 Then
            For I = 0 To grdYtables.RowCount - 1
                ' IsCax 0 rows go into the data-table list by display name. Attribute rows add
                ' their real name and display name at the same position of two parallel lists.
                ' E.g. rows (A,0), (X,1,xr), (B,0) give "A,B", "xr" and "X".
                If grdYtables.Text(I, CESEnum_grdTablesCol.IsCax) = 0 Then
                    m_sSelectedDS = IIf(m_sSelectedDS = "", grdYtables.Text(I, CESEnum_grdTablesCol.DispName), m_sSelectedDS & "," & grdYtables.Text(I, CESEnum_grdTablesCol.DispName))
                Else
                    m_sSelectedCAXDS = IIf(m_sSelectedCAXDS = "", grdYtables.Text(I, CESEnum_grdTablesCol.RealName), m_sSelectedCAXDS & "," & grdYtables.Text(I, CESEnum_grdTablesCol.RealName))
                    m_sSelectedCAXDts = IIf(m_sSelectedCAXDts = "", grdYtables.Text(I, CESEnum_grdTablesCol.DispName), m_sSelectedCAXDts & "," & grdYtables.Text(I, CESEnum_grdTablesCol.DispName))
                End If
            Next
        End If

        ' An empty T1 in the first join row is taken to mean no joins were set, and the dialog
        ' returns OK with an empty join string.
        If grd.Text(0, CESEnum_GrdCol.GrdColT1) = "" Then
            m_sJoin = ""
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
            Exit Sub
        End If

        ' Each join row becomes one element; a row A.id = B.aid with both types 0 yields
        ' <joins><join left="A.id" op="=" right="B.aid" leftT="0" rightT="0" /></joins>, which
        ' InitGrid parses back.
        Dim oDoc As New System.Xml.XmlDocument
        Dim oElementJoins, oElementJoin As System.Xml.XmlElement
        oElementJoins = oDoc.CreateElement("joins")
        For I = 0 To grd.RowCount - 1
            oElementJoin = oDoc.CreateElement("join")
            oElementJoin.SetAttribute("left", grd.Text(I, CESEnum_GrdCol.GrdColT1) + "." + grd.Text(I, CESEnum_GrdCol.GrdColF1))
            oElementJoin.SetAttribute("op", grd.Text(I, CESEnum_GrdCol.GrdColOP))
            oElementJoin.SetAttribute("right", grd.Text(I, CESEnum_GrdCol.GrdColT2) + "." + grd.Text(I, CESEnum_GrdCol.GrdColF2))

            oElementJoin.SetAttribute("leftT", grd.Text(I, CESEnum_GrdCol.GrdColT1Type))
            oElementJoin.SetAttribute("rightT", grd.Text(I, CESEnum_GrdCol.GrdColT2Type))

            oElementJoins.AppendChild(oElementJoin)
        Next

        ' Only the joins element's own markup is returned, without an XML declaration, which is
        ' the form InitGrid loads.
        m_sJoin = oElementJoins.OuterXml
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()
        oDoc = Nothing
        oElementJoins = Nothing
        oElementJoin = Nothing
        Exit Sub
ErrHandler:
        ' Errors are shown to the user, and the dialog stays open without a result.
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub
	
	''' <summary>
	''' Returns True only when every join row is filled in, links two different tables and is not a
	''' duplicate. Each failure raises a numbered error that the handler displays, leaving the
	''' result False.
	''' </summary>
	Private Function Valid() As Boolean
		On Error GoTo ErrHandler
		
        Dim sKey, sKey1 As String
        Dim i, j As Integer
		
        Valid = False
		
        With grd
            For i = 0 To .RowCount - 1
                ' Every join needs a left field, an operator, a right table and a right field.
                If .Text(i, CESEnum_GrdCol.GrdColF1) = "" Or .Text(i, CESEnum_GrdCol.GrdColOP) = "" Or .Text(i, CESEnum_GrdCol.GrdColT2) = "" Or .Text(i, CESEnum_GrdCol.GrdColF2) = "" Then
                    Err.Raise(36810, , ResourceControl.LoadResString("R36810"))
                End If
                ' Columns 1 and 4 are T1 and T2, so a table joined to itself is rejected.
                If .Text(i, 1) = .Text(i, 4) Then
                    Err.Raise(36811, , ResourceControl.LoadResString("R36811"))     '同一数据表不能关联，请重新设置！
                End If
                ' The duplicate key concatenates F1.F2, the operator and T1.T2, e.g. "id.aid=A.B",
                ' so two rows match only when all five cells are equal. Each row is compared with
                ' every later row.
                sKey = grd.Text(i, CESEnum_GrdCol.GrdColF1) & "." & grd.Text(i, CESEnum_GrdCol.GrdColF2) & grd.Text(i, CESEnum_GrdCol.GrdColOP) & grd.Text(i, CESEnum_GrdCol.GrdColT1) & "." & grd.Text(i, CESEnum_GrdCol.GrdColT2)
                For j = i + 1 To .RowCount - 1
                    sKey1 = grd.Text(j, CESEnum_GrdCol.GrdColF1) & "." & grd.Text(j, CESEnum_GrdCol.GrdColF2) & grd.Text(j, CESEnum_GrdCol.GrdColOP) & grd.Text(j, CESEnum_GrdCol.GrdColT1) & "." & grd.Text(j, CESEnum_GrdCol.GrdColT2)
                    If sKey = sKey1 Then
                        Err.Raise(36822, , ResourceControl.LoadResString("R36822")) '关联数据表不能重复，请重新设置！
                    End If
                Next
            Next
        End With
		
		Valid = True
		Exit Function
ErrHandler: 
		ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
	End Function
	
	Private Sub frmDgn_TRule_Table_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ErrHandler

        ' Restores the saved form layout; the matching save runs in FormClosing.
        SettingXmlHelper.LoadFormSettingsXml(Me, "", 0)
        uo_Search.Grid = grdNtables
        uo_Search.HideResult()

		'All db tables
        m_oDbTables = SimpleQry.GetTablesForDesigner(g_newConnState.loginInfo.userId, True, False, False)
        '把需要排除的同一规则中已选的表筛选掉
        If Not String.IsNullOrEmpty(m_sExceptRtId) Then
            ' Ids of the tables already used by the excluded rule are gathered into
            ' m_sExceptDtIds. ShowTables adds them to its hidden set, so those tables are never
            ' offered.
            Dim oRttables As New ESRtTables
            oRttables = SimpleQry.GetRtts(m_sExceptRtId)
            Dim oRttb As ESRtTable
            For k As Integer = 0 To oRttables.Count - 1
                oRttb = oRttables.Item(k)
                With oRttb
                    m_sExceptDtIds = IIf(m_sExceptDtIds = "", .DtId, m_sExceptDtIds & "," & CStr(.DtId))
                End With
            Next
        End If

        ' Order matters here. The chosen list must be filled before InitTree, whose final node
        ' selection runs ShowTables and hides chosen tables. InitGrid needs the tables loaded to
        ' resolve join table types, and GrdCol then feeds the chosen names to the join dropdowns.
        InitShowGrd()
        
        InitTree()
        InitGrid()
        GrdCol()

ExitHere:
        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHere
    End Sub

    ''' <summary>
    ''' Builds the two table-list grids with one visible name column and two zero-width columns for
    ''' IsCax and RealName, then fills the chosen list from the incoming comma lists.
    ''' </summary>
    Private Sub InitShowGrd()
        grdNtables.ClearCols()
        grdYtables.ClearCols()
        grdNtables.AddCol("", 250, 0, 0, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
        grdYtables.AddCol("", 180, 0, 0, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
        'add 3 cols for ntables and ytables--------start
        grdNtables.AddCol("", 0, 0, 0, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
        grdYtables.AddCol("", 0, 0, 0, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
        grdYtables.AddCol("", 0, 0, 0, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
        grdNtables.AddCol("", 0, 0, 0, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
        'add 3 cols for ntables and ytables--------end
        grdYtables.RowCount = 0

        Dim s() As String

        Dim i As Integer
        Dim tmptable As ESDBTable


		' Names not found among the loaded tables are skipped without notice, so such a name drops
		' out of the selection.
		If m_sSelectedDS <> "" Then
			s = Split(m_sSelectedDS, ",")

            For i = 0 To UBound(s)
                tmptable = m_oDbTables.Item(s(i))
                If Not tmptable Is Nothing Then
                    grdYtables.RowCount = grdYtables.RowCount + 1
                    ' Data tables store IsCax 0 and their Id in the hidden RealName column.
                    grdYtables.SetRow(grdYtables.RowCount - 1, tmptable.Name, 0, tmptable.Id)
                End If
            Next
        End If

        '选择的附加属性表
        If Not m_sSelectedCAXDS = "" Then
            ' Attribute tables are looked up by the names in m_sSelectedCAXDS and store IsCax 1
            ' with their real name.
            s = Split(m_sSelectedCAXDS, ",")

            For i = 0 To UBound(s)
                tmptable = m_oCAXTables.Item(s(i))
                If Not tmptable Is Nothing Then
                    grdYtables.RowCount = grdYtables.RowCount + 1
                    grdYtables.SetRow(grdYtables.RowCount - 1, tmptable.Name, 1, tmptable.RealName)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets up the seven join columns, offers the three operators, and reloads rows from the join
    ''' XML passed in.
    ''' </summary>
    Private Sub InitGrid()
        With grd
            'Table 1
            .AddCol(ResourceControl.LoadResString("R36812"), (130), (3), (0), System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            'Fld 1
            .AddCol(ResourceControl.LoadResString("R36813"), (130), (4), (0), System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            'OP
            .AddCol("", (80), (3), (0), System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            'Table 2
            .AddCol(ResourceControl.LoadResString("R36814"), (130), (3), (0), System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            'Fld 2
            .AddCol(ResourceControl.LoadResString("R36815"), (130), (4), (0), System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            'add 2 cols for tables type-----start
            'table 1 type
            .AddCol("t1", (0), 0, 0, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            'table 2 type
            .AddCol("t2", (0), 0, 0, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            'add 2 cols for tables type-----end
        End With

        Dim ArrDop As ArrayList = New ArrayList
        ArrDop.Add(New Ocx11.CboItem("="))
        ArrDop.Add(New Ocx11.CboItem("*="))
        ArrDop.Add(New Ocx11.CboItem("=*"))

        grd.SetDropDown(CESEnum_GrdCol.GrdColOP, ArrDop)
        ' Gives the first row the default "=" operator.
        grd.Text(0, CESEnum_GrdCol.GrdColOP) = "="

        '原表间关联
        Dim oTmpDoc As New System.Xml.XmlDocument
        Dim oNode2 As System.Xml.XmlElement
        Dim oNode As System.Xml.XmlElement
        Dim oJoins As System.Xml.XmlElement
        Dim oJoin As System.Xml.XmlElement
        Dim iRow As Integer
        Dim arr1(), arr2() As String

        iRow = -1
        If Not m_sJoin = "" Then

            'load xml
            oTmpDoc.XmlResolver = Nothing
            ' The root is taken as the joins element and every child as one join, so the row count
            ' equals the number of child nodes.
            oTmpDoc.LoadXml(m_sJoin)
            oNode = oTmpDoc.DocumentElement
            'get join
            oJoins = oNode

            grd.RowCount = oJoins.ChildNodes.Count
            For Each oNode2 In oJoins.ChildNodes
                oJoin = oNode2
                ' left and right hold "table.field": element 0 of the split is the table and
                ' element 1 the field.
                arr1 = Split(oJoin.GetAttribute("left"), ".")
                arr2 = Split(oJoin.GetAttribute("right"), ".")

                iRow = iRow + 1
                ' Type columns come from leftT/rightT when present, otherwise from a table lookup.
                grd.SetRow(iRow, arr1(0), arr1(1), oJoin.GetAttribute("op"), arr2(0), arr2(1), GetSql_ParseJoin_IsCax(oJoin, arr1(0), "leftT"), GetSql_ParseJoin_IsCax(oJoin, arr2(0), "rightT"))
                ' Calling SelectedIndexChanged for both tables fills their type columns and,
                ' through GetTable, loads the field lists that the field popup later reads.
                SelectedIndexChanged(iRow, CESEnum_GrdCol.GrdColT1, arr1(0))
                SelectedIndexChanged(iRow, CESEnum_GrdCol.GrdColT2, arr2(0))
            Next


            oTmpDoc = Nothing
            oNode = Nothing
            oNode2 = Nothing

            ' The delete-join button is enabled only when the first loaded row names a left table.
            cmdDelJoin.Enabled = False
            If grd.RowCount > 0 Then
                If Not (grd.Text(0, CESEnum_GrdCol.GrdColT1) = "") Then
                    cmdDelJoin.Enabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' 获取规则表实体的引用数据表的附加属性信息类型
    ''' </summary>
    Private Function GetSql_ParseJoin_IsCax(ByVal node As System.Xml.XmlElement, ByVal tabName As String, ByVal name As String) As Integer
        ' Parses the stored type when the attribute exists. Join XML without it gets the type from
        ' a GetTable lookup of the table name: 0 when found among data tables, 1 otherwise.
        GetSql_ParseJoin_IsCax = 0
        If Not node.Attributes.GetNamedItem(name) Is Nothing Then
            GetSql_ParseJoin_IsCax = CInt(node.GetAttribute(name))
        Else
            Dim isCax As Integer = Nothing
            GetTable(tabName, isCax)
            GetSql_ParseJoin_IsCax = isCax
        End If
    End Function

    ''' <summary>
    ''' Refreshes the T1 and T2 dropdowns with the chosen table names, and enables adding joins only
    ''' when at least one table is chosen.
    ''' </summary>
    Private Sub GrdCol()
        'Ytables中列名列入First column下拉列表及第二列(操作符)
        Dim i As Integer
        Dim CboLstItms As ArrayList
        Dim lCount As Integer
        CboLstItms = New ArrayList

        lCount = grdYtables.RowCount
        ' With no chosen tables the previous dropdown lists are left in place; only the add-join
        ' button is disabled.
        If lCount > 0 Then
            For i = 0 To lCount - 1
                CboLstItms.Add(New Ocx11.CboItem(grdYtables.Text(i, CESEnum_grdTablesCol.DispName)))
            Next
            grd.SetDropDown(CESEnum_GrdCol.GrdColT1, CboLstItms)
            grd.SetDropDown(CESEnum_GrdCol.GrdColT2, CboLstItms)
        End If

        If Not (grdYtables.RowCount < 1) Then
            cmdAddJoin.Enabled = True
        Else
            cmdAddJoin.Enabled = False
        End If

    End Sub
	
	''' <summary>
	''' Builds the category tree: fixed top folders keyed "N" plus the enum, then view classes, rule
	''' classes under the template folder, and one node per rule. Selecting the All node at the end
	''' triggers the first listing.
	''' </summary>
	Private Sub InitTree()
		Dim s() As String
		Dim oClassAll As ESTmpClassRepo
        Dim oClasses As ESTmpClasss
        Dim sFullPath As String
        Dim sSql As String
        Dim j As Integer


        tv.AddNode("N" & CESEnum_TreeNode.NodAll, ResourceControl.LoadResString("R36816"), "", "folder", "", False, False, False, Nothing)
        tv.AddNode("N" & CESEnum_TreeNode.NodOuter, ResourceControl.LoadResString("R36817"), "", "folder", "", False, False, False, Nothing)
        tv.AddNode("N" & CESEnum_TreeNode.NodSys, ResourceControl.LoadResString("R36818"), "", "folder", "", False, False, False, Nothing)
        tv.AddNode("N" & CESEnum_TreeNode.NodView, ResourceControl.LoadResString("R36821"), "", "folder", "", False, False, False, Nothing)
        tv.AddNode("N" & CESEnum_TreeNode.NodTmp, ResourceControl.LoadResString("R36820"), "", "folder", "", False, False, False, Nothing)
        'add view class
        AddView_Class()

        'Menu
        m_oMenu = SimpleQry.GetMenuOfDesigner(g_newConnState.loginInfo.userId, True, False, False)

        ' Each menu item's Path is passed through PubFunc.AppItemToList into sSql, which GetTree
        ' receives to choose which classes to return.
        sSql = ""
        For j = 0 To m_oMenu.Count - 1
            PubFunc.AppItemToList(m_oMenu.Item(j).Path, sSql, ",", False)
        Next

        '显示所有结点
        oClassAll = New ESTmpClassRepo
        oClassAll.Connect(g_newConnState, "", "")
        oClasses = oClassAll.GetTree(sSql)

        ' A repository error is reported, but the loop still runs over whatever GetTree returned.
        If oClassAll.ErrNumber <> 0 Then
            ErrorControl.EchoError(oClassAll.ErrNumber, oClassAll.ErrDescription, Me.Text, True, 0)
        End If

        For j = 0 To oClasses.Count - 1

            ' Class nodes use "T"+ClassId keys, the same prefix that rule nodes use, so a parent
            ' class key is "T"+SuperId.
            Class_AddToTree("T" & oClasses(j).ClassId, oClasses(j).ClassName, "T" & oClasses(j).SuperId, oClasses(j).SuperId)

        Next


        Dim sMenuKey As String
        For j = 0 To m_oMenu.Count - 1

            Dim tmpMenu As CESType_ESMenuItem = m_oMenu.Item(j)
            ' The excluded rule is neither shown in the tree nor included in m_sRtIds.
            If (tmpMenu.Id = m_sExceptRtId) Then Continue For

            m_sRtIds = IIf(m_sRtIds = "", tmpMenu.Id, m_sRtIds & "," & tmpMenu.Id)

            ' A rule whose key is already in the tree is not added again.
            If tv.GetNode("T" & tmpMenu.Id) Is Nothing Then
                If tmpMenu.Path = "" Then
                    sFullPath = ""
                Else
                    ' Drops the first and last characters of the path, e.g. ".3.7." becomes "3.7",
                    ' whose last part "7" is the rule's parent class id.
                    sFullPath = Mid(tmpMenu.Path, 2, Len(tmpMenu.Path) - 2)
                End If

                If sFullPath = "" Then
                    sMenuKey = ""
                Else
                    s = Split(sFullPath, ".")
                    sMenuKey = s(UBound(s))
                End If


                ' The dotted id path goes into TmpClass's menuPath parameter, and MenuPath goes
                ' into its fullPath parameter.
                TmpClass(tmpMenu.Id, tmpMenu.Name, sMenuKey, tmpMenu.Menu, sFullPath, tmpMenu.MenuPath)
            End If

        Next
        ' Setting the selected node raises AfterSelect, which fills the available grid with all
        ' tables.
        tv.SelectedNode = tv.Nodes.Item("N" & CESEnum_TreeNode.NodAll)
    End Sub

    ''' <summary>
    ''' Places a class node under its parent class, or under the template folder when the class is
    ''' top-level (superId 0) or its parent is not yet in the tree; an existing key is not added
    ''' twice. Parents must come earlier in the list for nesting to hold.
    ''' </summary>
    Private Sub Class_AddToTree(ByVal key As String, ByVal name As String, ByVal fKey As String, ByVal superId As Integer)
        Dim myKey As String = "N" & CESEnum_TreeNode.NodTmp
        Dim realFKey As String
        If superId = 0 Then
            realFKey = myKey
        Else
            realFKey = fKey
            If tv.GetNode(realFKey) Is Nothing Then
                realFKey = myKey
            End If
        End If

        If tv.GetNode(key) Is Nothing Then
            tv.AddNode(key, name, realFKey, "folder", "", False, False, False, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' 如果要增加的临时结点的前置表在树中有，则可以直接增加，
    ''' 如果无父类结点或前置表在树中没有，则先需要找到其所属路径的所有结点，并以该结点最后一级为父结点
    ''' </summary>
    Private Sub TmpClass(ByVal key As String, ByVal text As String, ByVal fKey As String, ByVal menu As String, ByVal menuPath As String, ByVal fullPath As String)
        ' fKey is the parent class id. menuPath is a dotted list of class ids and fullPath a comma
        ' list of their names at the same positions, e.g. "3.7" with "Sales,Orders".
        Dim sKey, key0 As String
        Dim sPath() As String
        Dim s() As String
        Dim i As Integer

        '如果无父类结点
        If fKey = "" Then
            ' Rules with no class go into one shared folder, created the first time it is needed.
            If tv.GetNode("N" & CESEnum_TreeNode.NodOtherUnderTmp) Is Nothing Then
                tv.AddNode("N" & CESEnum_TreeNode.NodOtherUnderTmp, ResourceControl.LoadResString("45413"), "N" & CESEnum_TreeNode.NodTmp, "folder", "", False, False, False, Nothing)
            End If
            tv.AddNode("T" & key, text, "N" & CESEnum_TreeNode.NodOtherUnderTmp, "tmp", "", False, False, False, Nothing)
            Exit Sub
        End If

        '如果有父类结点
        sKey = "T" & fKey

        '考虑父类结点在树中没有出现
        If tv.GetNode(sKey) Is Nothing Then
            ' With no id path, a parent folder is made from the menu text directly under the
            ' template folder.
            If menuPath = "" Then
                tv.AddNode(sKey, menu, "N" & CESEnum_TreeNode.NodTmp, "folder", "", False, False, False, Nothing)
                tv.AddNode("T" & key, text, sKey, "tmp", "", False, False, False, Nothing)
            Else
                sPath = Split(menuPath, ".")
                s = Split(fullPath, ",")

                key0 = "N" & CESEnum_TreeNode.NodTmp
                ' Creates each missing class folder along the path, each under the previous one,
                ' starting at the template folder. With "3.7", T3 goes under N5, T7 under T3, and
                ' the rule under T7 (sKey). fullPath must hold at least as many names as menuPath
                ' has ids.
                For i = 0 To UBound(sPath)
                    If tv.GetNode("T" & sPath(i)) Is Nothing Then
                        tv.AddNode("T" & sPath(i), s(i), key0, "folder", "", False, False, False, Nothing)
                    End If
                    key0 = "T" & sPath(i)
                Next
                'add fClassKey
                tv.AddNode("T" & key, text, sKey, "tmp", "", False, False, False, Nothing)
            End If
        Else
            tv.AddNode("T" & key, text, sKey, "tmp", "", False, False, False, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Any click enables delete-join when rows exist. For a T1 or T2 cell (real columns 1 and 4),
    ''' the current table name is saved before the user changes it.
    ''' </summary>
    Private Sub grd_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellClick
        If grd.RowCount > 0 Then
            cmdDelJoin.Enabled = True
        Else
            cmdDelJoin.Enabled = False
        End If
        'save data first
        If grd.RealColumnIndex(e.ColumnIndex) = 1 Or grd.RealColumnIndex(e.ColumnIndex) = 4 Then
            m_sCellText = grd.Text(e.RowIndex, grd.RealColumnIndex(e.ColumnIndex))
        End If
    End Sub

    ''' <summary>
    ''' Moves the current row of g1, with its hidden columns, to the end of g2; does nothing when g1
    ''' is empty.
    ''' </summary>
    Private Sub GrdChanged(ByVal g1 As Ocx11.MyGrid, ByVal g2 As Ocx11.MyGrid)
        If g1.RowCount = 0 Then Exit Sub
        With g2
            .RowCount = .RowCount + 1
            .SetRow(.RowCount - 1, g1.Text(g1.CurrentRowIndex, CESEnum_grdTablesCol.DispName), g1.Text(g1.CurrentRowIndex, CESEnum_grdTablesCol.IsCax), g1.Text(g1.CurrentRowIndex, CESEnum_grdTablesCol.RealName))
        End With
        g1.Rows.RemoveAt(g1.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Splits the node name at its first underscore; e.g. "N6_12" gives type "N6" and key "12".
    ''' Rule nodes such as "T15" have no underscore and fall to the Other case.
    ''' </summary>
    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        Dim lPos As Integer

        lPos = InStr(1, e.Node.Name, "_")

        With m_oState
            If lPos > 0 Then
                .NodeType = Mid(e.Node.Name, 1, lPos - 1)
                .ItemKey = Mid(e.Node.Name, lPos + 1)
            Else
                .NodeType = Mid(e.Node.Name, 1)
                .ItemKey = ""
            End If
        End With

        Select Case m_oState.NodeType
            Case "N" & CESEnum_TreeNode.NodAll
                ShowTables("All")
            Case "N" & CESEnum_TreeNode.NodOuter
                ShowTables("Outer")
            Case "N" & CESEnum_TreeNode.NodSys
                ShowTables("Sys")
            Case "N" & CESEnum_TreeNode.NodTmp
                ShowTables("Tmp")
            Case "N" & CESEnum_TreeNode.NodView
                ShowTables("View")
            Case "N" & CESEnum_TreeNode.NodCax
                ShowTables("CAX")
            Case Else
                ShowTables("Other")
        End Select
    End Sub

    ''' <summary>
    ''' Refills the available grid with tables of the given category, hiding chosen tables and
    ''' tables used by the excluded rule. Each branch filters m_oDbTables and passes the tables that
    ''' pass to AddTable.
    ''' </summary>
    Private Sub ShowTables(ByVal type As String)

        grdNtables.RowCount = 0

        Dim i As Integer
        Dim lCount As Integer
        Dim sRtIds As String

        lCount = m_oDbTables.Count

        sRtIds = ""

        ' Builds the hidden set from RealName, i.e. table ids for data tables and real names for
        ' attribute tables.
        If grdYtables.RowCount > 0 Then
            For i = 0 To grdYtables.RowCount - 1
                sRtIds = IIf(sRtIds = "", grdYtables.Text(i, CESEnum_grdTablesCol.RealName), sRtIds & "," & grdYtables.Text(i, CESEnum_grdTablesCol.RealName))
            Next
        End If

        '把排除的表增加进来
        If Not String.IsNullOrEmpty(m_sExceptDtIds) Then
            sRtIds = IIf(sRtIds = "", m_sExceptDtIds, sRtIds & "," & m_sExceptDtIds)
        End If

        With m_oDbTables
            Select Case type
                Case "All"
                    For i = 0 To lCount - 1
                        '表间关联和数据传递只能选择已创建的表
                        If (Not .Item(i).Created) AndAlso Not .Item(i).IsView Then Continue For
                        AddTable(sRtIds, .Item(i).Name, .Item(i).Id, 0)
                    Next
                Case "Outer"
                    'Add Outer
                    For i = 0 To lCount - 1
                        '外部表且非视图
                        If (.Item(i).FdsName <> "") And ((Not .Item(i).IsView)) Then
                            AddTable(sRtIds, .Item(i).Name, .Item(i).Id, 0)
                        End If
                    Next
                Case "Sys"
                    For i = 0 To lCount - 1
                        If .Item(i).BuiltIn Then
                            AddTable(sRtIds, .Item(i).Name, .Item(i).Id, 0)
                        End If
                    Next
                Case "View"
                    For i = 0 To lCount - 1
                        '过滤条件
                        Dim bOk1 As Boolean = .Item(i).IsView
                        ' With a view class selected, the view's class path must contain "." + key
                        ' + ".", so key 12 matches ".3.12." but not ".3.120."; the bare view
                        ' folder shows all views.
                        Dim bOk2 As Boolean = (m_oState.ItemKey = "" OrElse .Item(i).ViewClassPath.Contains("." & m_oState.ItemKey & "."))

                        If (bOk1) And (bOk2) Then
                            AddTable(sRtIds, .Item(i).Name, .Item(i).Id, 0)
                        End If

                    Next

                Case "Tmp"


                    '事实上第一步是所有表的循环
                    '第二层循环根据表的属性对所有表的过滤，可能有重复
                    '获取这个临时结点所属的规则
                    For i = 0 To lCount - 1
                        ' For the template folder, tables mapped to any listed rule are offered.
                        If PubFunc.SetsHasIntersection(m_sRtIds, .Item(i).MapByRtIds, ",") Then
                            '表间关联和数据传递只能选择已创建的表
                            If (Not .Item(i).Created) AndAlso Not .Item(i).IsView Then Continue For
                            AddTable(sRtIds, .Item(i).Name, .Item(i).Id, 0)
                        End If
                    Next

                Case "Other"
                    ' 增加对未分配到规则的表的判断
                    If tv.CurrentNode().Nodes.Count = 0 Then
                        For i = 0 To lCount - 1
                            If InStr("," & .Item(i).MapByRtIds & ",", "," & Mid(tv.CurrentNode.Name, 2) & ",") > 0 Then
                                '表间关联和数据传递只能选择已创建的表
                                If (Not .Item(i).Created) AndAlso Not .Item(i).IsView Then Continue For
                                AddTable(sRtIds, .Item(i).Name, .Item(i).Id, 0)
                            End If
                        Next
                    Else
                        ' A folder node instead gathers the rule ids under it and keeps tables
                        ' that share any of them.
                        Dim sRtId_tmp As String
                        sRtId_tmp = GetRtIdsFromMenu()

                        For i = 0 To lCount - 1
                            If PubFunc.SetsHasIntersection(sRtId_tmp, .Item(i).MapByRtIds, ",") Then
                                '表间关联和数据传递只能选择已创建的表
                                If (Not .Item(i).Created) AndAlso Not .Item(i).IsView Then Continue For
                                AddTable(sRtIds, .Item(i).Name, .Item(i).Id, 0)
                            End If
                        Next
                    End If
                Case "CAX"
                    '附加属性表增加
                    AddCaxTables(sRtIds)
            End Select
        End With

        grdNtables.AutoResizeColumns()
        grdNtables.Refresh()
    End Sub

    ''' <summary>
    ''' Collects ids of menu rules under the current folder: a rule matches when its Path equals the
    ''' folder's id text or contains it between dots. For the shared no-class folder N0, rules with
    ''' an empty Path match instead. Returns a comma list, empty when nothing matches.
    ''' </summary>
    Private Function GetRtIdsFromMenu() As String
        Dim sRuleIds As String = ""
        Dim i As Integer

        With m_oMenu
            For i = 0 To .Count - 1
                If Mid(tv.CurrentNode.Name, 2) = .Item(i).Path Or
                    InStr(1, .Item(i).Path, "." & Mid(tv.CurrentNode.Name, 2) & ".") > 0 Then
                    sRuleIds = IIf(sRuleIds = "", .Item(i).Id, sRuleIds & "," & .Item(i).Id)
                ElseIf tv.CurrentNode.Name = "N" & CESEnum_TreeNode.NodOtherUnderTmp Then
                    If .Item(i).Path = "" Then
                        sRuleIds = IIf(sRuleIds = "", .Item(i).Id, sRuleIds & "," & .Item(i).Id)
                    End If
                End If
            Next
        End With

        GetRtIdsFromMenu = sRuleIds
    End Function

    ''' <summary>
    ''' Double-click does the same as the add button.
    ''' </summary>
    Private Sub grdNtables_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdNtables.DoubleClick
		GrdChanged(grdNtables, grdYtables)
		GrdCol()
	End Sub
	
	''' <summary>
	''' Double-click does the same as the remove button, including dropping the joins on that table.
	''' </summary>
	Private Sub grdYtables_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdYtables.DoubleClick
		IfDelJoin()
		GrdChanged(grdYtables, grdNtables)
		GrdCol()
	End Sub
	
	''' <summary>
	''' Writes the held editing control's text into the cell. For the field columns (real columns 2
	''' and 5), the control is also detached from its parent panel before the reference is cleared.
	''' </summary>
	Private Sub grd_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellEndEdit
        Dim RealCol As Integer

        RealCol = grd.RealColumnIndex(e.ColumnIndex)

        If Not m_oFld Is Nothing Then
            grd.Text(e.RowIndex, RealCol) = m_oFld.Text
            If RealCol = 2 Or RealCol = 5 Then
                Dim ctrlPanel As System.Windows.Forms.Panel
                ctrlPanel = m_oFld.Parent
                ctrlPanel.Controls.Remove(m_oFld)
            End If
            m_oFld = Nothing
        End If
    End Sub
    ''' <summary>
    ''' 获取数据表,isCax=1 非时空表 =0 时空表
    ''' </summary>
    Private Function GetTable(ByVal txt As String, ByRef isCax As Integer) As ESDBTable
        ' Looks in data tables first, loading their field list on first use when it is empty.
        ' Otherwise it falls back to attribute tables and reports isCax 1 even when the name is in
        ' neither, in which case Nothing is returned.
        GetTable = Nothing
        isCax = 0
        Dim table As ESDBTable
        table = m_oDbTables.Item(txt)
        If table Is Nothing Then
            table = m_oCAXTables.Item(txt)
            isCax = 1
        Else
            If table.Fields.Count = 0 Then
                table.Fields = SimpleQry.GetSimpleFlds(table.Id)
            End If
        End If

        GetTable = table
        table = Nothing
    End Function

    ''' <summary>
    ''' Offers every attribute table whose real name is not in dtNames, with IsCax 1.
    ''' </summary>
    Private Sub AddCaxTables(ByVal dtNames As String)
        Dim i As Integer
        Dim lCount As Integer
        lCount = m_oCAXTables.Count

        'Add All
        For i = 0 To lCount - 1
            AddTable(dtNames, m_oCAXTables.Item(i).Name, m_oCAXTables.Item(i).RealName, 1)
        Next
    End Sub
	
	''' <summary>
	''' Wraps both values in commas so only whole entries match: for dtNames "3,12", realName "1" is
	''' added but "12" is not.
	''' </summary>
	Private Sub AddTable(ByVal dtNames As String, ByVal name As String, ByVal realName As String, ByVal isCax As Integer)
		If InStr("," & dtNames & ",", "," & realName & ",") = 0 Then
			'Table NOT exist
			With grdNtables
                .RowCount = .RowCount + 1

                .SetRow(.RowCount - 1, name, isCax, realName)
			End With
		End If
	End Sub
	
	''' <summary>
	''' After the type column is updated, a table that differs from the one saved on click clears
	''' the field on that side, since the old field may not exist in the new table.
	''' </summary>
	Private Sub grd_SelectedIndexChanged(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal itemData As Object, ByVal text As String) Handles grd.SelectedIndexChanged
        SelectedIndexChanged(rowIndex, columnIndex, text)

        If columnIndex = CESEnum_GrdCol.GrdColT1 And grd.Text(rowIndex, CESEnum_GrdCol.GrdColT1) <> m_sCellText Then
            grd.Text(rowIndex, CESEnum_GrdCol.GrdColF1) = ""
            grd.Update()
        ElseIf columnIndex = CESEnum_GrdCol.GrdColT2 And grd.Text(rowIndex, CESEnum_GrdCol.GrdColT2) <> m_sCellText Then
            grd.Text(rowIndex, CESEnum_GrdCol.GrdColF2) = ""
            grd.Update()
        End If
    End Sub

    ''' <summary>
    ''' Only T1 and T2 changes matter: the matching type column gets 0 or 1 from GetTable, which
    ''' also loads the field list. An empty table name leaves the type column as it was.
    ''' </summary>
    Private Sub SelectedIndexChanged(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal text As String)
        If columnIndex <> CESEnum_GrdCol.GrdColT1 And columnIndex <> CESEnum_GrdCol.GrdColT2 Then Exit Sub
        Dim iIsCax As Integer = 0
        If Not text = "" Then
            GetTable(text, iIsCax)
            grd.Text(rowIndex, IIf(columnIndex = CESEnum_GrdCol.GrdColT1, CESEnum_GrdCol.GrdColT1Type, CESEnum_GrdCol.GrdColT2Type)) = iIsCax
        End If
    End Sub


    #Region "新加代码，增加视图结点，方法"
    ''' <summary>
    ''' 加载视图分类
    ''' </summary> 
    Private Sub AddView_Class()

        Dim i As Integer
        Try
            Dim oViewClass As New ESViewClass
            oViewClass = SimpleQry.GetAllViewClass()

            'add classes
            For i = 0 To oViewClass.Count - 1
                With oViewClass.Item(i)
                    ViewClass_AddToTree(.Id, .Name, .SuperId)
                End With

            Next
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub


    ''' <summary>
    ''' Keys come from TvNodeKey for the view node type. superId 0 puts the class directly under the
    ''' view root, otherwise it goes under its parent class node, with no fallback when that parent
    ''' is absent.
    ''' </summary>
    Private Sub ViewClass_AddToTree(ByVal classId As Integer, ByVal name As String, ByVal superId As Integer)
        Dim key As String
        Dim sFatherkey As String
        key = TvNodeKey.NodeKey(CESEnum_TreeNode.NodView, classId)
        If superId = 0 Then
            sFatherkey = TvNodeKey.NodeKey(CESEnum_TreeNode.NodView)
        Else
            sFatherkey = TvNodeKey.NodeKey(CESEnum_TreeNode.NodView, superId)
        End If
        tv.AddNode(key, name, sFatherkey, DesignKey.NodeIcon(17), "", False, False, False, Nothing)
    End Sub

    ''' <summary>
    ''' 关闭时保存窗体settings
    ''' </summary>
    Private Sub frmDgn_TRule_Table_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        SettingXmlHelper.SaveFormSettingsXml(Me, "", 0)
    End Sub


    #End Region

    ''' <summary>
    ''' Lists the field names of the table on the same side (column 2 uses T1, any other column T2)
    ''' in a search dialog; nothing happens when that table cell is empty. Data-table fields come
    ''' from GetTable's load on first use, which runs when the table is picked.
    ''' </summary>
    Private Sub grd_popup(sender As System.Object, e As Ocx11.BtnPopupEventArgs) Handles grd.popup
        Dim m_oTable As New DataTable
        m_oTable.Columns.Add(ResourceControl.LoadResString("R27510", "字段名"))
        Dim sTableName As String = ""
        If e.ColumnIndex = 2 Then
            sTableName = grd.Text(e.RowIndex, CESEnum_GrdCol.GrdColT1)

        Else
            sTableName = grd.Text(e.RowIndex, CESEnum_GrdCol.GrdColT2)
        End If

        If String.IsNullOrEmpty(sTableName) Then
            Exit Sub
        End If

        Dim oTable As ESDBTable = m_oDbTables.Item(sTableName)

        If oTable Is Nothing Then '附加属性表
            oTable = m_oCAXTables.Item(sTableName)
        End If

        Dim oFields As ESDBFields
        oFields = oTable.Fields

        Dim i As Integer
        Dim ds As DataRow

        For i = 0 To oFields.Count - 1
            ds = m_oTable.NewRow
            ds.Item(0) = oFields(i).Name
            m_oTable.Rows.Add(ds)
        Next

        Dim frm As New frmPub_SearchGrid
        frm.SetDataSource(m_oTable)
        AddHandler frm.OkHandler, AddressOf grd_SelectField
        frm.ShowDialog()
        frm.Dispose()
    End Sub


    ''' <summary>
    ''' Callback from the search dialog: copies column 1 of its current row into grd's current cell,
    ''' which is still the cell that opened the popup.
    ''' </summary>
    Private Sub grd_SelectField(ByVal Grid As Ocx11.MyGrid)
        Dim sName As String
        Dim iCurrentRow, iCurrentCol As Integer
        sName = Grid.Text(Grid.CurrentRowIndex, 1)
        iCurrentRow = grd.CurrentCell.RowIndex
        iCurrentCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
        grd.Text(iCurrentRow, iCurrentCol) = sName
    End Sub

    ''' <summary>
    ''' Empties the cell when the popup's clear action fires.
    ''' </summary>
    Private Sub grd_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grd.popClear
        grd.Text(rowIndex, columnIndex) = ""
    End Sub
End Class
End Namespace
