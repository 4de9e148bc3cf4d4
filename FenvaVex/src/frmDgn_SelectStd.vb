' Presents a modal picker for data standards: the left tree groups standards by type and class,
' the right grid lists the standards for the selected node, and OK hands the chosen ids, names,
' types and table names back to the caller. ShowAndReturn seeds the form's fields, and Load
' fetches the standards once into m_oStds, builds the grid columns and tree, then selects a node
' so tv_AfterSelect fills the grid through SetGrd. Tree node names carry the state: "k0" for the
' root, "k<type>" for a type and "k<type>_<classId>" for a class, split into m_oState on each
' selection. The find2dBarcode and findSign flags switch data loading, tree building and class
' expansion into single-type modes. New, Property and Save As open editors or repositories and
' then call AfterAdd to reload the data and redraw the grid.
Imports ESBasic


Imports ESBasic.Helpers
Imports ESBasic.Parameters
Imports MetroFramework

Namespace FenvaVex
Friend Class frmDgn_SelectStd

    ''' <summary>
    ''' Grid column positions used with get_Text and FindRow; numbering starts at 1 and follows the
    ''' order of the AddCol calls in InitGrd and of the values passed to SetRow, so the three must
    ''' change together.
    ''' </summary>
    Private Enum CESEnum_StdGH
        StdName = 1
        StdTypeName
        StdId
        StdType
        DtName
        ClassId
        CanUpd
    End Enum

    ''' <summary>
    ''' Selection state parsed from the current tree node name by tv_AfterSelect; nodeType is the
    ''' "k&lt;type&gt;" prefix and classId the part after the underscore, empty for the root and
    ''' type nodes.
    ''' </summary>
    Private Structure stateSet
        Dim nodeType As String
        Dim classId As String
    End Structure

    ''' <summary>
    ''' Result fields: ShowAndReturn seeds m_sStdId and m_iStdType from the caller, Selected clears
    ''' and refills all four, and they reach the caller only when the dialog ends with OK.
    ''' </summary>
    Private m_sStdName As String
    Private m_iStdType As Integer
    Private m_sStdDtName As String
    Private m_sStdId As String

    ''' <summary>
    ''' Comma-separated list of type numbers; on entry it limits the data query, the tree branches
    ''' and the class list, and Selected overwrites it with the chosen type or types.
    ''' </summary>
    Private m_sStdTypes As String
    ''' <summary>
    ''' Mode flags set by ShowAndReturn before the form loads; the 2d barcode flag is tested first
    ''' everywhere, so it wins if both are set.
    ''' </summary>
    Private m_bFind2dBarcode As Boolean = False
    Private m_bFindSign As Boolean = False


    Private m_oState As stateSet

    '從服務器獲取的數據規範
    Private m_oStds As ESFillStds = New ESFillStds

    ''' <summary>
    ''' Fields must be assigned before ShowDialog because Load reads them to choose the query and
    ''' the tree layout. After the dialog closes, window settings are saved whatever the result, and
    ''' the ByRef arguments are overwritten only on OK, so a cancel leaves the caller's values as
    ''' they were. The incoming stdNames and stdDtName are not read.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal find2dBarcode As Boolean, ByVal findSign As Boolean, ByRef stdIds As String, ByRef stdNames As String, ByRef stdType As Integer, ByRef stdTypes As String, ByRef stdDtName As String) As DialogResult

        m_sStdId = stdIds
        m_iStdType = stdType

        m_bFind2dBarcode = find2dBarcode
        m_bFindSign = findSign
        m_sStdTypes = stdTypes

        Dim ret As DialogResult = Me.ShowDialog
        SettingXmlHelper.SaveFormSettingsXml(Me, "", 0)
        If ret.Equals(DialogResult.OK) Then
            stdIds = m_sStdId
            stdNames = m_sStdName
            stdType = m_iStdType
            stdTypes = m_sStdTypes
            stdDtName = m_sStdDtName
        End If
        Return ret
    End Function


    ''' <summary>
    ''' A Cancel result leaves the ByRef arguments of ShowAndReturn unchanged.
    ''' </summary>
    Private Sub CmdCancle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancle.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the editor for the type of the selected tree node, using the selected class as the new
    ''' standard's class. Node types without a Case here do nothing; tv_AfterSelect disables this
    ''' button for the root, "k1", Dynamic, CollectEquip and Sign nodes.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        On Error GoTo GetStdEx

        Dim classid As Integer
        ' Type nodes carry no class, so 0 is passed; a class node named "k3_12" gives 12.
        If Me.m_oState.classId = "" Then
            classid = 0
        Else
            classid = CInt(Me.m_oState.classId)
        End If

        Dim newStdName As String = ""
        Select Case Me.m_oState.nodeType
            Case "k" & CESEnum_StdType.AutoId

                Dim frmStdAutoId As New frmAdm_StdAutoId
                If frmStdAutoId.ShowAndReturn(newStdName, classid, False) = DialogResult.OK Then
                    AfterAdd(newStdName)
                End If
                frmStdAutoId = Nothing
            Case "k" & CESEnum_StdType.Dropdown

                Dim frmStdDropdown As New frmAdm_StdDropdown
                If frmStdDropdown.ShowAndReturn(newStdName, classid, False) = DialogResult.OK Then
                    AfterAdd(newStdName)
                End If
                frmStdDropdown = Nothing
            Case "k" & CESEnum_StdType.Tree

                Dim frmStdTree As New frmAdm_StdTree
                If frmStdTree.ShowAndReturn(newStdName, classid, False) = DialogResult.OK Then
                    AfterAdd(newStdName)
                End If
                frmStdTree = Nothing
            Case "k" & CESEnum_StdType.List

                Dim frmStdList As New frmAdm_StdList
                If frmStdList.ShowAndReturn(newStdName, classid, False) = DialogResult.OK Then
                    AfterAdd(newStdName)
                End If
                frmStdList = Nothing
            ' The 2d barcode editor returns a Boolean rather than a DialogResult and takes its
            ' arguments in another order; it opens only when the login feature level is at least
            ' 2, otherwise the click does nothing.
            Case "k" & CESEnum_StdType.BarCode2d
                If g_newConnState.loginInfo.feature >= 2 Then
                    Dim frmStdBarCode As New frmAdm_Std2dBarcode
                    If frmStdBarCode.ShowAndReturn(classid, 0, False, newStdName) = True Then
                        AfterAdd(newStdName)
                    End If
                    frmStdBarCode = Nothing
                End If
        End Select

ExitHere:
        Exit Sub

' A runtime error in any editor is reported under the form title and control returns to ExitHere.
GetStdEx:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHere

    End Sub

    ''' <summary>
    ''' Refreshes after an add or edit: InitData refetches the standards, replaying tv_AfterSelect
    ''' for the current node rebuilds the grid from the new data, and when a name is given the row
    ''' holding that name in the StdName column is selected. The replay must follow InitData or the
    ''' grid would show the old list.
    ''' </summary>
    Private Sub AfterAdd(Optional ByVal newStdName As String = "")
        InitData()

        tv_AfterSelect(Me.tv, New System.Windows.Forms.TreeViewEventArgs(Me.tv.CurrentNode()))
        If newStdName <> "" Then
            Me.grd.SelectedRow(grd.FindRow((CESEnum_StdGH.StdName), newStdName, 0))
        End If
    End Sub

    ''' <summary>
    ''' OK and double-click share Selected, which leaves the form open when the Dynamic node has no
    ''' checked row.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

        On Error GoTo GetStdEx

        Selected()

        Exit Sub

GetStdEx:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)

    End Sub

    ''' <summary>
    ''' The order matters: m_oStds and the grid columns must exist before a tree node is selected,
    ''' because selecting a node raises tv_AfterSelect, which fills the grid from m_oStds through
    ''' SetGrd.
    ''' </summary>
    Private Sub frmDgn_SelectStd_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo GetStdEx

        SettingXmlHelper.LoadFormSettingsXml(Me, "", 0)

        '初始化现有数据
        InitData()

        InitGrd()
        InitTree()

        'select default selected node
        If Me.m_sStdId <> "" Then
            tv.SelectedNode = tv.GetNode("k" & m_iStdType)
        Else
            tv.SelectedNode = tv.Nodes(0)
        End If

        ' Binds the search box to the grid once the grid has its columns and rows.
        Me.SearchStd.Grid = Me.grd

        Exit Sub

GetStdEx:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)

    End Sub

    ''' <summary>
    ''' Loads the standards the dialog shows into m_oStds in one query; later filtering by type and
    ''' class is done in memory by SetGrd. The 2d barcode and sign modes each request a single type;
    ''' the general mode passes True together with the m_sStdTypes list instead.
    ''' </summary>
    Private Sub InitData()
        If Me.m_bFind2dBarcode = True Then
            m_oStds = SimpleQry.GetFillStds(CESEnum_StdType.BarCode2d, False, 0, "", "")
        ElseIf Me.m_bFindSign = True Then
            m_oStds = SimpleQry.GetFillStds(CESEnum_StdType.Sign, False, 0, "", "")
        Else
            m_oStds = SimpleQry.GetFillStds(CESEnum_StdType.BarCode2d, True, 0, Me.m_sStdTypes, "")
        End If
    End Sub

    ''' <summary>
    ''' Builds the fixed part of the tree: root "k0" plus one "k&lt;type&gt;" node per type allowed
    ''' by the mode, after which ExpandTree hangs the class nodes under them. Sign nodes need a
    ''' login feature level of at least 5; in sign mode with a lower level, the type-list checks
    ''' below run instead. With no mode flag and an empty type list, seven general types are added,
    ''' without 2d barcode and sign.
    ''' </summary>
    Private Sub InitTree()
        Dim tmpNode As System.Windows.Forms.TreeNode
        Dim objColor As System.Drawing.Color

        tmpNode = tv.AddNode("k0", ResourceControl.LoadResString("R25703", "全部"), "", "", True, False, False, False, objColor)
        If Me.m_bFind2dBarcode = True Then
            tv.AddNode("k" & CESEnum_StdType.BarCode2d, ResourceControl.LoadResString("R25712", "二维码模型"), "k0", "", "", False, False, False, objColor)
        ElseIf Me.m_bFindSign And g_newConnState.loginInfo.feature >= 5 Then
            tv.AddNode("k" & CESEnum_StdType.Sign, ResourceControl.LoadResString("R25715", "电子签章"), "k0", "", "", False, False, False, objColor)
        ElseIf Not String.IsNullOrEmpty(m_sStdTypes) Then
            ' Adding 0 passes the enum as its numeric value, which ItemExists looks for as one
            ' comma-separated item in m_sStdTypes.
            If PubFunc.ItemExists(CESEnum_StdType.SysVarible + 0, m_sStdTypes, ",") Then
                tv.AddNode("k" & CESEnum_StdType.SysVarible, ResourceControl.LoadResString("R25704", "系统变量"), "k0", "", "", False, False, False, objColor)
            End If
            If PubFunc.ItemExists(CESEnum_StdType.AutoId + 0, m_sStdTypes, ",") Then
                tv.AddNode("k" & CESEnum_StdType.AutoId, ResourceControl.LoadResString("R25705", "自动编号"), "k0", "", "", False, False, False, objColor)
            End If
            If PubFunc.ItemExists(CESEnum_StdType.Dropdown + 0, m_sStdTypes, ",") Then
                tv.AddNode("k" & CESEnum_StdType.Dropdown, ResourceControl.LoadResString("R25706", "下拉列表"), "k0", "", "", False, False, False, objColor)
            End If
            If PubFunc.ItemExists(CESEnum_StdType.Tree + 0, m_sStdTypes, ",") Then
                tv.AddNode("k" & CESEnum_StdType.Tree, ResourceControl.LoadResString("R25707", "树形选择"), "k0", "", "", False, False, False, objColor)
            End If
            If PubFunc.ItemExists(CESEnum_StdType.List + 0, m_sStdTypes, ",") Then
                tv.AddNode("k" & CESEnum_StdType.List, ResourceControl.LoadResString("R25708", "列表选择"), "k0", "", "", False, False, False, objColor)
            End If
            If PubFunc.ItemExists(CESEnum_StdType.Dynamic + 0, m_sStdTypes, ",") Then
                tv.AddNode("k" & CESEnum_StdType.Dynamic, ResourceControl.LoadResString("R25711", "动态选择"), "k0", "", "", False, False, False, objColor)
            End If
            If PubFunc.ItemExists(CESEnum_StdType.CollectEquip + 0, m_sStdTypes, ",") Then
                tv.AddNode("k" & CESEnum_StdType.CollectEquip, ResourceControl.LoadResString("R25714", "信息采集设备"), "k0", "", "", False, False, False, objColor)
            End If
            If PubFunc.ItemExists(CESEnum_StdType.Sign + 0, m_sStdTypes, ",") And g_newConnState.loginInfo.feature >= 5 Then
                tv.AddNode("k" & CESEnum_StdType.Sign, ResourceControl.LoadResString("R25715", "电子签章"), "k0", "", "", False, False, False, objColor)
            End If

        Else
            tv.AddNode("k" & CESEnum_StdType.SysVarible, ResourceControl.LoadResString("R25704", "系统变量"), "k0", "", "", False, False, False, objColor)
            tv.AddNode("k" & CESEnum_StdType.AutoId, ResourceControl.LoadResString("R25705", "自动编号"), "k0", "", "", False, False, False, objColor)
            tv.AddNode("k" & CESEnum_StdType.Dropdown, ResourceControl.LoadResString("R25706", "下拉列表"), "k0", "", "", False, False, False, objColor)
            tv.AddNode("k" & CESEnum_StdType.Tree, ResourceControl.LoadResString("R25707", "树形选择"), "k0", "", "", False, False, False, objColor)
            tv.AddNode("k" & CESEnum_StdType.List, ResourceControl.LoadResString("R25708", "列表选择"), "k0", "", "", False, False, False, objColor)
            tv.AddNode("k" & CESEnum_StdType.Dynamic, ResourceControl.LoadResString("R25711", "动态选择"), "k0", "", "", False, False, False, objColor)
            tv.AddNode("k" & CESEnum_StdType.CollectEquip, ResourceControl.LoadResString("R25714", "信息采集设备"), "k0", "", "", False, False, False, objColor)
        End If

        tmpNode.Expand()
        ExpandTree()
    End Sub

    ''' <summary>
    ''' Seven columns in CESEnum_StdGH order; only name and type name are visible, while the id,
    ''' numeric type, table name, class id and edit flag columns have width 0 and serve as hidden
    ''' row data for Selected, RowColChanged and the edit buttons.
    ''' </summary>
    Private Sub InitGrd()
        With grd
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R25709", "名称"), 195, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridCellLabel, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R25687", "类型"), 95, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridCellLabel, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridCellLabel, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridCellLabel, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridCellLabel, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

            .AddCol("ClassId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridCellLabel, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("CanUpd", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridCellLabel, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
        End With
    End Sub


    Private Sub grd_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick

        On Error GoTo GetStdEx

        Selected()

        Exit Sub

GetStdEx:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)

    End Sub

    Private Sub Selected()
        '====================================================
        'Date   : 2007.12.9
        'Purpose: 確定選擇節點,將选择的规范信息传回
        'Inputs : none
        '====================================================
        m_sStdName = ""
        ' The result fields are cleared first because the dynamic branch appends to them;
        ' otherwise the ids seeded by ShowAndReturn would be carried into the list.
        m_iStdType = 0
        m_sStdDtName = ""
        m_sStdId = ""
        m_sStdTypes = ""

        If Me.m_oState.nodeType <> "k" & CESEnum_StdType.Dynamic Then
            m_sStdName = grd.get_Text(grd.CurrentRowIndex, 1)
            ' Column 4 holds the numeric type that SetRow wrote as CInt(.StdType), so CInt turns
            ' it back into the type value.
            m_iStdType = CInt(grd.get_Text(grd.CurrentRowIndex, 4))
            m_sStdDtName = grd.get_Text(grd.CurrentRowIndex, 5)
            m_sStdId = grd.get_Text(grd.CurrentRowIndex, 3)
            m_sStdTypes = CStr(m_iStdType)
        Else
            m_iStdType = CInt(CESEnum_StdType.Dynamic)
            Dim count As Integer = 0
            Dim i As Integer
            ' Table names are joined by plain concatenation with a trailing comma, while names,
            ' ids and types go through AppItemToList.
            For i = 0 To Me.grd.RowCount - 1
                If grd.get_Checked(i) = True Then
                    PubFunc.AppItemToList(grd.get_Text(i, 1), m_sStdName, ",", True)
                    m_sStdDtName = m_sStdDtName & grd.get_Text(i, 5) & ","
                    PubFunc.AppItemToList(grd.get_Text(i, 3), m_sStdId, ",", False)
                    PubFunc.AppItemToList(grd.get_Text(i, 4), m_sStdTypes, ",", True)
                    count = count + 1
                End If
            Next
            ' With nothing checked the message is shown and the sub leaves before setting
            ' DialogResult, so the dialog stays open with the result fields already cleared.
            If count < 1 Then
                ErrorControl.EchoError(-1, ResourceControl.LoadResString("R25713", "动态选择规范请至少选择一种规范！"), "", True, 0)
                Exit Sub

            End If
            ' Drops the trailing comma: for two checked rows with table names A and B, "A,B,"
            ' becomes "A,B". A count of at least 1 means the text is not empty here.
            m_sStdDtName = Strings.Left(m_sStdDtName, Len(m_sStdDtName) - 1)
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on each tree selection, including those made in Load, AfterAdd and btnProperty. It
    ''' parses the node name into m_oState, empties the grid, sets which buttons apply, turns on
    ''' checkbox multi-select only for the Dynamic node, and lets SetGrd refill the rows for the
    ''' node's type and class.
    ''' </summary>
    Private Sub tv_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect

        On Error GoTo GetStdEx

        Dim iPos As Integer
        ' Example: "k3_12" has the underscore at position 3, giving nodeType "k3" and classId
        ' "12"; "k3" alone gives nodeType "k3" and an empty classId.
        iPos = InStr(1, e.Node.Name, "_")
        If iPos > 0 Then
            m_oState.nodeType = Mid(e.Node.Name, 1, iPos - 1)
            m_oState.classId = Mid(e.Node.Name, iPos + 1)

        Else
            m_oState.nodeType = Mid(e.Node.Name, 1)
            m_oState.classId = ""
        End If


        ' Rows are cleared here because SetGrd sets RowCount only when it has rows, so an empty
        ' result would otherwise leave the previous node's rows in place.
        grd.RowCount = 0

        If Me.m_oState.nodeType = "k0" Or Me.m_oState.nodeType = "k1" Or Me.m_oState.nodeType = "k" & CESEnum_StdType.Dynamic Or Me.m_oState.nodeType = "k" & CESEnum_StdType.CollectEquip Or Me.m_oState.nodeType = "k" & CESEnum_StdType.Sign Then
            Me.cmdNew.Enabled = False
        Else
            Me.cmdNew.Enabled = True
        End If

        Me.grd.ChkMultiSelect = Me.m_oState.nodeType = "k" & CESEnum_StdType.Dynamic
        ' Mid from position 2 strips the "k", so "k3" becomes type 3; the incoming ids are passed
        ' each time so matching rows are preselected again on every node change.
        SetGrd(CType(CInt(Mid(Me.m_oState.nodeType, 2)), CESEnum_StdType), Me.m_sStdId, Me.m_oState.classId)

        ' Button states follow the row that SetGrd left current, read from the numeric type
        ' column; OK needs a current row.
        RowColChanged(grd.CurrentRowIndex, CInt(CESEnum_StdGH.StdType))
        Me.cmdOk.Enabled = Not (grd.CurrentRow Is Nothing)

        Exit Sub

GetStdEx:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    ''' <summary>
    ''' Builds the grid rows from m_oStds for one tree node. For a class node, standards match when
    ''' their Path contains the class id; otherwise they match by type, where the Dynamic node shows
    ''' Tree and List standards and the Unknown type shows all but Dynamic ones. Incoming ids in
    ''' stdIds are checked in Dynamic mode; otherwise the first matching row is selected.
    ''' </summary>
    Private Sub SetGrd(ByVal stdType As CESEnum_StdType, ByVal stdIds As String, ByVal classId As String)
        Dim strType As String
        Dim arrType As ESFillStds
        Dim iRowCount As Integer
        Dim row As Integer
        Dim i, k As Integer

        ' Types are wrapped in commas and searched as ",n," so that type 1 does not match inside
        ' 15.
        If stdType = CESEnum_StdType.Dynamic Then
            strType = "," & CInt(CESEnum_StdType.Tree) & "," & CInt(CESEnum_StdType.List) & ","
        Else
            strType = "," & CInt(stdType) & ","
        End If

        If stdType = CESEnum_StdType.Unknown Then
            arrType = New ESFillStds
            For i = 0 To m_oStds.Count - 1
                If Me.m_oStds.Item(i).StdType <> CESEnum_StdType.Dynamic Then
                    arrType.Add(Me.m_oStds.Item(i))
                End If
            Next
        Else

            arrType = New ESFillStds
            If classId = "" Then
                For i = 0 To m_oStds.Count - 1
                    If InStr(1, strType, "," & CInt(Me.m_oStds.Item(i).StdType) & ",") > 0 Then
                        arrType.Add(Me.m_oStds.Item(i))
                    End If
                Next
            Else
                ' Dots around the id make ".12." match the whole class id 12 inside the Path and
                ' not 112 or 123; no type filter is applied on this branch.
                classId = "." & classId & "."
                For i = 0 To m_oStds.Count - 1
                    If InStr(1, Me.m_oStds.Item(i).Path, classId) > 0 Then
                        arrType.Add(Me.m_oStds.Item(i))
                    End If
                Next
            End If

        End If

        iRowCount = arrType.Count
        If iRowCount > 0 Then
            grd.RowCount = iRowCount
        End If

        row = -1
        For k = 0 To iRowCount - 1
            With arrType.Item(k)
                ' The last value is the edit flag read by RowColChanged: 1 when others may design
                ' the standard or the current user created it, else 0.
                grd.SetRow(k, .Name, GetStdType(.StdType), .Id, CInt(.StdType), .DtName, .ClassId, IIf(.OtherCanDesign = True, 1, IIf(.CreUid = g_newConnState.loginInfo.userId, 1, 0)))

                ' The id list is wrapped in commas the same way, so id "7" does not match "17".
                If InStr(1, "," & stdIds & ",", "," & .Id & ",") > 0 Then
                    If stdType = CESEnum_StdType.Dynamic Then
                        grd.set_Checked(k, True)
                    Else
                        If row = -1 Then
                            row = k
                        End If
                    End If
                End If
            End With
        Next

        If row >= 0 Then
            grd.SelectedRow(row)
        End If

    End Sub

    ''' <summary>
    ''' Adds class nodes under the type nodes. Classes come from SimpleQry for the m_sStdTypes list
    ''' and are filtered by mode: only 2d barcode classes in barcode mode, only sign classes in sign
    ''' mode with feature level 5 or more, and every class except 2d barcode otherwise.
    ''' </summary>
    Private Sub ExpandTree()
        Dim i As Integer
        Dim arrClass As ESStdClass
        Dim count As Integer

        arrClass = New ESStdClass
        arrClass = SimpleQry.GetAllStdClass(m_sStdTypes)
        count = arrClass.Count
        For i = 0 To count - 1
            With arrClass.Item(i)
                If Me.m_bFind2dBarcode = True Then
                    If .StdType = CESEnum_StdType.BarCode2d Then
                        AddToTree(.Id, .Name, CInt(.StdType), .SuperId)
                    End If
                ElseIf Me.m_bFindSign And g_newConnState.loginInfo.feature >= 5 Then
                    If .StdType = CESEnum_StdType.Sign Then
                        AddToTree(.Id, .Name, CInt(.StdType), .SuperId)
                    End If
                Else
                    If .StdType <> CESEnum_StdType.BarCode2d Then
                        AddToTree(.Id, .Name, CInt(.StdType), .SuperId)
                    End If
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Node names follow the "k&lt;type&gt;_&lt;classId&gt;" form that tv_AfterSelect parses; a
    ''' class with superId 0 hangs under its type node, any other under the class node named with
    ''' the same type and the superId.
    ''' </summary>
    Private Sub AddToTree(ByVal classId As Integer, ByVal name As String, ByVal stdType As Integer, ByVal superId As Integer)
        Dim key As String
        Dim super As String
        Dim objColor As System.Drawing.Color

        key = "k" & stdType & "_" & classId
        If superId = 0 Then
            super = "k" & stdType
            tv.AddNode(key, name, super, "", "", False, False, False, objColor)
        Else
            super = "k" & stdType & "_" & superId
            tv.AddNode(key, name, super, "", "", False, False, False, objColor)
        End If
    End Sub

    ''' <summary>
    ''' Returns the grid's display text for a type. Four types have their own resource ids; the rest
    ''' use an id offset from 25703, so a type value of 2 loads "R25705".
    ''' </summary>
    Private Function GetStdType(ByVal stdType As CESEnum_StdType) As String
        Dim ret As String

        Select Case stdType
            Case CESEnum_StdType.Dynamic
                ret = ResourceControl.LoadResString("R25711")
            Case CESEnum_StdType.BarCode2d
                ret = ResourceControl.LoadResString("R25712", "二维码模型")
            Case CESEnum_StdType.CollectEquip
                ret = ResourceControl.LoadResString("R25714", "信息采集设备")
            Case CESEnum_StdType.Sign
                ret = ResourceControl.LoadResString("R25715", "电子签章")
            Case Else
                ret = ResourceControl.LoadResString("R" & CStr(25703 + CInt(stdType)))
        End Select

        Return ret
    End Function

    ''' <summary>
    ''' Opens the editor for the current row's numeric type, passing the value from column 6, the
    ''' ClassId column. A True result reloads the data and grid; clickOk rebuilds the tree and
    ''' reselects the previous node by its name, captured before tv.Clear discards the nodes.
    ''' </summary>
    Private Sub btnProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProperty.Click
        Try
            Dim selectName As String = ""

            selectName = grd.get_Text(grd.CurrentRowIndex, 1)
            Dim selectId As String = ""
            selectId = grd.get_Text(grd.CurrentRowIndex, 3)

            Dim selectType As Integer = CInt(grd.get_Text(grd.CurrentRowIndex, 6))
            Dim clickOk As Boolean = False
            Dim result As Boolean = False
            Select Case CInt(grd.get_Text(grd.CurrentRowIndex, 4))
                Case CESEnum_StdType.AutoId
                    result = CMControl.EditAutoId(selectName, selectType, clickOk)
                Case CESEnum_StdType.Dropdown
                    result = CMControl.EditDropdown(selectName, selectType, clickOk)
                Case CESEnum_StdType.List
                    result = CMControl.EditList(selectName, selectType, clickOk)

                Case CESEnum_StdType.Tree
                    result = CMControl.EditTree(selectName, selectType, clickOk)

                Case CESEnum_StdType.BarCode2d
                    result = CMControl.Edit2dBarcode(CInt(selectId), selectType, clickOk)
            End Select


            If result Then
                AfterAdd("")
            End If
            Dim strID As String = ""
            strID = tv.CurrentNode.Name
            If clickOk Then
                tv.Clear()
                InitTree()
                tv.SelectedNode = tv.GetNode(strID)
            End If

        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps button states in step with the row the user enters, reading its numeric type column.
    ''' </summary>
    Private Sub grd_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.RowEnter
        RowColChanged(e.RowIndex, CInt(CESEnum_StdGH.StdType))
    End Sub

    ''' <summary>
    ''' Enables Property and Save As for AutoId, Dropdown, List, Tree and 2d barcode rows and
    ''' disables them for other types. The CanUpd column then overrides Property alone: 1 enables
    ''' it, any other number disables it, and an empty cell keeps the type-based state; Save As is
    ''' not affected.
    ''' </summary>
    Private Sub RowColChanged(ByVal rowIndex As Integer, ByVal columnIndex As Integer)


        Dim strTemp As String

        ' An empty grid has no row to read, so both buttons are disabled and the cell reads are
        ' skipped.
        If grd.RowCount = 0 Then
            Me.btnProperty.Enabled = False
            Me.btnSaveAs.Enabled = False
            Exit Sub
        End If

        strTemp = grd.get_Text(rowIndex, columnIndex)
        Select Case strTemp
            Case CStr(CESEnum_StdType.AutoId)
                Me.btnProperty.Enabled = True
                Me.btnSaveAs.Enabled = True
            Case CStr(CESEnum_StdType.Dropdown)
                Me.btnProperty.Enabled = True
                Me.btnSaveAs.Enabled = True
            Case CStr(CESEnum_StdType.List)
                Me.btnProperty.Enabled = True
                Me.btnSaveAs.Enabled = True
            Case CStr(CESEnum_StdType.Tree)
                Me.btnProperty.Enabled = True
                Me.btnSaveAs.Enabled = True
            Case CStr(CESEnum_StdType.BarCode2d)
                Me.btnProperty.Enabled = True
                Me.btnSaveAs.Enabled = True
            Case Else
                Me.btnProperty.Enabled = False
                Me.btnSaveAs.Enabled = False
        End Select

        If grd.get_Text(rowIndex, CInt(CESEnum_StdGH.CanUpd)) <> "" Then
            If CInt(grd.get_Text(rowIndex, CInt(CESEnum_StdGH.CanUpd))) = 1 Then
                Me.btnProperty.Enabled = True
            Else
                Me.btnProperty.Enabled = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Copies the current standard under a new name. After the name prompt, each type's repository
    ''' checks the name, loads the current row's standard, renames the loaded object and adds it as
    ''' a new record; 2d barcode uses CheckExists and SaveAs instead. Failures are thrown and shown
    ''' by the Catch, and on success AfterAdd reloads and selects the copy.
    ''' </summary>
    Private Sub btnSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAs.Click
        Try

            Dim strStdName, strStdId As String
            strStdName = ""
            Dim dlog As New FrmPubInput

            ' Cancelling the name prompt ends the click with nothing changed.
            If dlog.ShowAndReturn(ResourceControl.LoadResString(60097, "规范名称"), ResourceControl.LoadResString(60098, "新数据规范名称"), strStdName, "", False, False) <> DialogResult.OK Then Exit Sub

            strStdId = ""
            Select Case grd.get_Text(grd.CurrentRowIndex, 4)
                Case CStr(CESEnum_StdType.AutoId)
                    Dim oStd As New ESStdAutoId
                    Dim oRepo As New ESStdAutoIdRepo
                    oRepo.Connect(g_newConnState, "", "")
                    oStd.Name = strStdName
                    ' When the check fails with ErrNumber 0, the text returned in strStdId becomes
                    ' the exception message; a nonzero ErrNumber uses ErrDescription.
                    If oRepo.CheckUnique(oStd, strStdId) = False Then
                        If oRepo.ErrNumber <> 0 Then
                            Throw New Exception(oRepo.ErrDescription)
                        Else
                            Throw New Exception(strStdId)
                        End If
                    End If
                    ' The source is looked up by the name in column 1, not by the id in column 3,
                    ' and the new name is set on the loaded object before Add.
                    oStd = oRepo.GetOne(grd.get_Text(grd.CurrentRowIndex, 1))
                    If oStd Is Nothing Then
                        Throw New Exception(oRepo.ErrDescription)
                    End If
                    oStd.Name = strStdName
                    If oRepo.Add(oStd) = False Then
                        Throw New Exception(oRepo.ErrDescription)
                    End If
                Case CStr(CESEnum_StdType.Dropdown)
                    Dim oStd As New ESStdDropdown
                    Dim oRepo As New ESStdDropdownRepo
                    oRepo.Connect(g_newConnState, "", "")
                    oStd.Name = strStdName
                    If oRepo.CheckUnique(oStd, strStdId) = False Then
                        If oRepo.ErrNumber <> 0 Then
                            Throw New Exception(oRepo.ErrDescription)
                        Else
                            Throw New Exception(strStdId)
                        End If
                    End If
                    oStd = oRepo.GetOne(grd.get_Text(grd.CurrentRowIndex, 1))
                    If oStd Is Nothing Then
                        Throw New Exception(oRepo.ErrDescription)
                    End If
                    oStd.Name = strStdName
                    If oRepo.Add(oStd) = False Then
                        Throw New Exception(oRepo.ErrDescription)
                    End If
                Case CStr(CESEnum_StdType.List)
                    Dim oStd As New ESStdList
                    Dim oRepo As New ESStdListRepo
                    oRepo.Connect(g_newConnState, "", "")
                    oStd.Name = strStdName
                    If oRepo.CheckUnique(oStd, strStdId) = False Then
                        If oRepo.ErrNumber <> 0 Then
                            Throw New Exception(oRepo.ErrDescription)
                        Else
                            Throw New Exception(strStdId)
                        End If
                    End If
                    oStd = oRepo.GetOne(grd.get_Text(grd.CurrentRowIndex, 1))
                    If oStd Is Nothing Then
                        Throw New Exception(oRepo.ErrDescription)
                    End If
                    oStd.Name = strStdName
                    If oRepo.Add(oStd) = False Then
                        Throw New Exception(oRepo.ErrDescription)
                    End If
                Case CStr(CESEnum_StdType.Tree)
                    Dim oStd As New ESStdTree
                    Dim oRepo As New ESStdTreeRepo
                    oRepo.Connect(g_newConnState, "", "")
                    oStd.Name = strStdName
                    If oRepo.CheckUnique(oStd, strStdId) = False Then
                        If oRepo.ErrNumber <> 0 Then
                            Throw New Exception(oRepo.ErrDescription)
                        Else
                            Throw New Exception(strStdId)
                        End If
                    End If
                    oStd = oRepo.GetOne(grd.get_Text(grd.CurrentRowIndex, 1))
                    If oStd Is Nothing Then
                        Throw New Exception(oRepo.ErrDescription)
                    End If
                    oStd.Name = strStdName
                    If oRepo.Add(oStd) = False Then
                        Throw New Exception(oRepo.ErrDescription)
                    End If
                Case CStr(CESEnum_StdType.BarCode2d)
                    Dim oStd As New ESStd2dBarCode
                    Dim oRepo As New ESStd2dBarCodeRepo
                    oRepo.Connect(g_newConnState, "", "")
                    If oRepo.CheckExists(strStdName, strStdId) = False Then
                        If oRepo.ErrNumber <> 0 Then
                            Throw New Exception(oRepo.ErrDescription)
                        Else
                            Throw New Exception(strStdId)
                        End If
                    End If
                    oStd = oRepo.GetOne(grd.get_Text(grd.CurrentRowIndex, 1))
                    If oStd Is Nothing Then
                        Throw New Exception(oRepo.ErrDescription)
                    End If
                    oStd.Name = strStdName
                    If oRepo.SaveAs(oStd) = False Then
                        Throw New Exception(oRepo.ErrDescription)
                    End If
            End Select

            AfterAdd(strStdName)
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub


End Class
End Namespace
