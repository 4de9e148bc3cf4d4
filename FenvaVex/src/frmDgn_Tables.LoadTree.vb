' Loads one report's tables into the tree, fills the sheet-name combo and the table grid, and
' routes control edits to ChangeOn. ShowAndReturn stores the report id and target field id, then
' shows the dialog; its Load handler connects both repositories, fetches the tables, fills the
' sheet names, builds the tree, defines the grid columns and finally selects the root node and, if
' requested, a field node. m_bMonitorChange is set only after all of that has succeeded. When the
' dialog closes, ShowAndReturn hands back the deleted table ids and the table-range flag gathered
' while it was open.
Imports ES
Imports ESBase.ModuleApi
Imports ESBasic
Imports ESBasic.Constants
Imports ESBasic.Helper
Imports ESMbCore

Namespace FenvaVex
Partial Friend Class frmDgn_Tables
    Inherits BaseDialogForm
    '保留左下角的名称：
    Private WithEvents SplitContainer1 As SplitContainer
    Private WithEvents optHidden As MetroFramework.Controls.MetroRadioButton
    Private WithEvents optVisible As MetroFramework.Controls.MetroRadioButton
    Private WithEvents txtAlias As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Private WithEvents cboSheetName As Ocx11.MyNoEditCbo
    Private WithEvents unCreate As System.Windows.Forms.ToolStripButton
    Private WithEvents mnuTreeMenu As System.Windows.Forms.ContextMenuStrip
    Private WithEvents mnuFldMenu As System.Windows.Forms.ContextMenuStrip
    Private WithEvents mnuAttchCompute As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuAttchJoin As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTreePop0 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTreePop1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTreePop2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTreePop3 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTreePop4 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTreePop5 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTreePop6 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTreePop7 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTreePop8 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuTreePop9 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents lblTabName As MetroFramework.Controls.MetroLabel
    Private WithEvents Label7 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label8 As MetroFramework.Controls.MetroLabel
    '保留表头用的图片:
    Private WithEvents imgTv As ImageList
    ''' <summary>
    ''' tb's height is used at load time to place the tab control directly beneath the toolbar.
    ''' </summary>
    Private WithEvents tb As Ocx11.MyToolStrip

    ''' <summary>
    ''' The report id must be stored before the base dialog is shown, because the Load handler reads
    ''' it to load settings, tables and sheets; toRtfId (the add-in's 字段属性) is the field it opens at.
    ''' </summary>
    Public Overloads Function ShowAndReturn(rtId As String, ByRef deleteTabIds As String, _
                                  ByRef tabRngChanged As Boolean, Optional ByVal toRtfId As Integer = 0) As DialogResult
        m_sRtId = rtId
        m_iToRtfId = toRtfId
        ShowAndReturn = MyBase.ShowAndReturn()
        ' Both outputs are read only after the dialog has closed, so they hold whatever the dialog
        ' set during its lifetime.
        tabRngChanged = m_bTabRngChanged
        deleteTabIds = m_sDeleteTabIds
    End Function

    '******************小结********************************
    '可以好好看看这个修改表结构的界面实现，是我已经实现的最好的界面
    '感觉已经非常美观。考虑后面的版本都用这个样式
    '******************************************************

    '获取指定报表的所有表。
    Private Sub GetTables()
        m_oRepo.Connect(g_newConnState)
        m_oTabs = m_oRepo.GetAll(m_sRtId, True, False, False)
        ' GetAll returns Nothing on failure; the error is raised, so it reaches the Catch in the
        ' Load handler and the rest of the form setup is skipped (as in InitSheetName).
        If m_oTabs Is Nothing Then
            Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
        End If
    End Sub

    Private Sub ShowTree()
        ' The tree is rebuilt from scratch, so its root "all tables" node (id 0, no parent) is
        ' always the first node, which is the node the Load handler selects.
        tv.Clear()
        AddNode(CESEnum_tvType.Tables, 0, ResourceControl.LoadResString("R35939", "全部表"), "", "", False)

        Dim idx As Integer
        ' With no tables only the root node remains; a Nothing list never reaches here because
        ' GetTables has already raised.
        For idx = 0 To m_oTabs.Count - 1
            AddTableToTree(m_oTabs.Item(idx))
        Next
    End Sub

    '将表t添加到树
    Private Sub AddTableToTree(ByRef t As ESRtTable)

        Dim strKey As String
        AddNode(CESEnum_tvType.Table, t.Id, t.Name, , , True)
        strKey = NodeKey(CESEnum_tvType.Table, t.Id)

        ' All three group nodes share the table id, and AddColToTree later finds the fields group
        ' by NodeKey(Flds, t.Id), so these nodes must exist before fields are added.
        AddNode(CESEnum_tvType.Flds, t.Id, ResourceControl.LoadResString("R35940", "字段"), strKey)
        AddNode(CESEnum_tvType.Grp, t.Id, ResourceControl.LoadResString("R35941", "分类显示"), strKey)
        AddNode(CESEnum_tvType.Ord, t.Id, ResourceControl.LoadResString("R35942", "默认排序"), strKey)

        ' The table node is expanded only after its three group nodes exist under it.
        tv.GetNode(strKey).Expand()
        AddColToTree(t)

    End Sub


    Private Sub AddColToTree(ByRef t As ESRtTable, Optional ByVal bDelete As Boolean = False)

        Dim i As Integer


        Dim strKey As String
        Dim nd As TreeNode
        Dim ndTmp As TreeNode

        ' Every field of the table is added beneath this fields group node.
        strKey = NodeKey(CESEnum_tvType.Flds, t.Id)

        ' With bDelete the existing field nodes are removed first, so calling this again after a
        ' structure change does not duplicate fields.
        If bDelete = True Then
            nd = tv.GetNode(strKey).FirstNode        'Child
            While Not nd Is Nothing
                ndTmp = nd
                ' The next sibling is taken before the current node is removed, so the walk can
                ' continue after that node has left the tree.
                nd = ndTmp.NextNode
                tv.Remove(ndTmp.Name)
            End While
            nd = Nothing : ndTmp = Nothing
        End If
        ' A table with zero fields leaves its fields group node empty.
        For i = 0 To t.Fields.Count - 1
            Dim oFld As ESRtField
            oFld = t.Fields.Item(i)
            AddNode(CESEnum_tvType.Fld, oFld.Id, oFld.Name, strKey)
            oFld = Nothing
        Next
    End Sub

    ''' <summary>
    ''' These two handlers have no Handles clause, so they only fire if they are attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub CboGrpNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangeOn()
    End Sub

    Private Sub CboGrpOrdType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' SelectedIndex is read late-bound from sender, and only a real choice past the first item
        ' (index 1 or more) counts as a change; index 0 or -1 is ignored.
        If sender.SelectedIndex > 0 Then
            ChangeOn()
        End If
    End Sub

    Private Sub CboOrdNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cboOrdNo_1.SelectedIndexChanged, _cboOrdNo_2.SelectedIndexChanged, _cboOrdNo_3.SelectedIndexChanged
        ChangeOn()
    End Sub

    Private Sub CboOrdType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cboOrdType_1.SelectedIndexChanged, _cboOrdType_2.SelectedIndexChanged, _cboOrdType_3.SelectedIndexChanged
        ChangeOn()
    End Sub

    Private Sub chkExtDown_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkExtDown.CheckStateChanged
        ChangeOn()
    End Sub

    Private Sub chkExtRight_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkExtRight.CheckStateChanged
        ChangeOn()
    End Sub

    Private Sub frmDgn_Tables_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Drawing of the right panel is suspended for the whole setup, and the Finally block
            ' resumes it even when a step throws.
            DrawingControl.SuspendDrawing(CType(Me.SplitContainer1.Panel2, Control))

            Call SettingXmlHelper.LoadFormSettingsXml(Me, m_sRtId)
            Dim i As Integer


            ' The captions of the first five tab pages are blanked, so the tab control must have
            ' at least five pages.
            For i = 0 To 4
                tabs.TabPages(i).Text = ""
            Next i
            tabs.Top = tb.Height

            '类型
            For i = 1 To 4
                ' Four style items are added, each with resource key "R" & (35981 + i - 1) and
                ' value i; for example i = 1 gives "R35981" with value 1, and i = 4 gives "R35984"
                ' with value 4.
                cboStyle.Items.Add(New Ocx11.CboItem(ResourceControl.LoadResString("R" & (35981 + i - 1)), i))
            Next

            InitGrdFld_SetDataTypeCbo()
            InitPopMenu_Tree()  '为树控件添加右键菜单
            ' Both repositories are connected before GetTables, InitSheetName and the tree are
            ' loaded, since those steps read through them.
            m_oRepo.Connect(g_newConnState)
            m_oFldRepo.Connect(g_newConnState)
            GetTables()     '获取指定报表的所有表
            InitSheetName()
            ShowTree()  '显示表的信息
            InitGrdTable()
            ' Selecting the root node first gives the form a valid selection even when there is no
            ' field id to open.
            ClickTvByKey(tv.Nodes.Item(0).Name)
            ' The field key is built from the id as text; this only runs for positive ids, so the
            ' default 0 opens just the root.
            If m_iToRtfId > 0 Then ClickTvByKey(NodeKey(CESEnum_tvType.Fld, CStr(m_iToRtfId)))

            Call InitForm_SearchBox()
            '----有的行为需要在前端初始化之后才开启
            m_bMonitorChange = True
            '执行的第一个操作就是添加表的时候，tv还未初始化，没有可用的节点，类似找不到节点0
        Catch ex As Exception
            ' Errors raised by GetTables or InitSheetName land here; they are shown to the user,
            ' and the remaining setup steps are skipped.
            ErrorControl.EchoError(ex)
        Finally
            DrawingControl.ResumeDrawing(CType(Me.SplitContainer1.Panel2, Control))
        End Try
    End Sub

    Private Sub InitSheetName()
        ' Clearing first keeps a repeated call from duplicating sheet entries.
        cboSheetName.Clear()

        ' Sheets are read through a separate temporary repository with its own connection, into a
        ' cTmp carrying only the report id.
        Dim rpt As New cTmp
        Dim oRepo As New cTmpRepo
        oRepo.Connect(g_newConnState)
        rpt.RtId = m_sRtId

        ' GetSheets fills rpt.Sheets; a False result becomes a raised error, which ends the Load
        ' handler's setup.
        If oRepo.GetSheets(rpt) = False Then
            Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
        End If
        Dim i As Integer

        For i = 0 To rpt.Sheets.Count - 1
            With rpt.Sheets.Item(i)
                cboSheetName.AddItem(.Id, .Name, True)
            End With
        Next
        rpt = Nothing
    End Sub

    Private Sub InitGrdTable()
        With Me.grdTable

            ' Columns are cleared first so the grid can be defined again without stacking
            ' duplicate columns.
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R35943", "表名"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.EDITBOX, Ocx11.MyGrid.CESEnum_GridColDataType.StringType, DataGridViewContentAlignment.MiddleCenter, , , False, True)
            .AddCol(ResourceControl.LoadResString("R35944", "所在工作表"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.NONE, Ocx11.MyGrid.CESEnum_GridColDataType.StringType, DataGridViewContentAlignment.MiddleCenter, , , False, True)
            .AddCol(ResourceControl.LoadResString("R35945", "已创建"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.CHECKBOX, Ocx11.MyGrid.CESEnum_GridColDataType.StringType, DataGridViewContentAlignment.MiddleCenter, , , False, False, False)
            .AddCol(ResourceControl.LoadResString("R35946", "样式"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.NONE, Ocx11.MyGrid.CESEnum_GridColDataType.StringType, DataGridViewContentAlignment.MiddleCenter, , , False, True)
            .AddCol(ResourceControl.LoadResString("R35947", "可向下扩展"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.CHECKBOX, Ocx11.MyGrid.CESEnum_GridColDataType.StringType, DataGridViewContentAlignment.MiddleCenter, , , False, True)
            .AddCol(ResourceControl.LoadResString("R35948", "可向右扩展"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.CHECKBOX, Ocx11.MyGrid.CESEnum_GridColDataType.StringType, DataGridViewContentAlignment.MiddleCenter, , , False, True)
            .AddCol(ResourceControl.LoadResString("R35949", "隐藏"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.CHECKBOX, Ocx11.MyGrid.CESEnum_GridColDataType.StringType, DataGridViewContentAlignment.MiddleCenter, , , False, True)
            .AddCol(ResourceControl.LoadResString("R35950", "别名"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.EDITBOX, Ocx11.MyGrid.CESEnum_GridColDataType.StringType, DataGridViewContentAlignment.MiddleCenter, , , False, True)
            .AddCol(ResourceControl.LoadResString("R35966", "必填"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.CHECKBOX, Ocx11.MyGrid.CESEnum_GridColDataType.StringType, DataGridViewContentAlignment.MiddleCenter, , , False, True)

            ' These two columns have width 0, so they are not visible to the user.
            .AddCol("tableid", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.NONE, Ocx11.MyGrid.CESEnum_GridColDataType.StringType, DataGridViewContentAlignment.MiddleCenter, , , False, True)
            .AddCol("oldName", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.NONE, Ocx11.MyGrid.CESEnum_GridColDataType.StringType, DataGridViewContentAlignment.MiddleCenter, , , False, True)


            ' The grid starts with no rows; its rows are set afterwards by SetForm_GrdTable.
            .RowCount = 0
            ' The column at ColumnIndex(3) is forced read-only here, whatever its edit style.
            .Columns(.ColumnIndex(3)).ReadOnly = True
        End With
        SetForm_GrdTable()
    End Sub

End Class 'FenvaVex.frmDgn_Tables
End Namespace
