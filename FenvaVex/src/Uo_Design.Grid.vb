' Sets which popup-menu, toolbar and main-menu items show for the current node from the flags in
' m_oMenuState, and fills the designer grid with the list that belongs to the selected tree node.
' RefreshGrid picks a ShowGrid_ loader by m_oState.NodType. Most loaders shown here build a
' DataTable, store in m_oState the 1-based grid column positions of the id and name fields, and
' bind the table with grd.SetDataSource. RefreshGrid then clamps the remembered row index,
' reselects that row and calls RowColChanged. Loader failures go to ErrorControl.EchoError, and
' the loader then stops, leaving the grid in whatever state it had reached.
#Region "Imports"

Imports System.IO

Imports Microsoft.Win32

Imports ESBase.Const
Imports ESBase.Util.DB
Imports ESBase.MNCls

Imports ESBase.PubInterface
Imports ESBase.Util.Functions
Imports ESBase.Util.Public
Imports ESFrmCore
Imports ESServices.CEsService

Imports ESMbCore.EsMbConst

#End Region

Namespace FenvaVex
Partial Public Class Uo_Design
    Inherits Uo_BaseControl

#Region "模块变量定义"


#End Region

#Region "节点右键菜单处理"
    ''' <summary>
    ''' Popup separators are chained so that a separator shows only when its own group is visible
    ''' and some group above it was also visible. For example, with only bGInit and bGDelData set,
    ''' the flag stays False through the first two tests, so mPopSepProp and mPopSepInit stay
    ''' hidden. After mPopSepInit the flag becomes True, so mPopSepDelData shows, giving one
    ''' separator between the two groups and none above the first.
    ''' </summary>
    Private Sub GridMenuState()

        ' Reused below as the running "some group above is already visible" flag for the separator
        ' chain; it only turns from False to True.
        Dim bNewDsTable As Boolean = False

        '打开
        mPopOpen.Visible = (m_oMenuState.bGEdit Or m_oMenuState.bGOpen)
        '新建临时资料
        mPopNew_T.Visible = (m_oMenuState.bGNewTmp)
        '新建标准资料()
        mPopNew.Visible = (m_oMenuState.bGNew)
        '另存为
        mPopSaveAs.Visible = m_oMenuState.bGSaveAs
        '属性
        mPopProp.Visible = m_oMenuState.bGProp
        '替换临时资料模板
        mPopReplaceTmpFile.Visible = m_oMenuState.bGReplaceTmpFile

        '设计
        mPopDesign.Visible = m_oMenuState.bGDesign

        '删除
        mPopDel.Visible = m_oMenuState.bGDel
        '执行
        mPopExec.Visible = m_oMenuState.bGExec
        '权限
        mPopAuth.Visible = m_oMenuState.bGAuth
        '初始化数据 
        mPopInit.Visible = m_oMenuState.bGInit
        '导入xml
        mPopImport.Visible = m_oMenuState.bGImport
        '导出xml
        mPopExport.Visible = m_oMenuState.bGExport
        '清除数据

        mPopDelData.Visible = m_oMenuState.bGDelData
        '引用关系处理 
        mPopRefers.Visible = m_oMenuState.bGRefers
        '注册检查项

        mPopReg.Visible = m_oMenuState.bGReg
        '取消注册检查项 
        mPopUnreg.Visible = m_oMenuState.bGUnreg
        '个性化设置排序
        mPopIndex.Visible = m_oMenuState.bGIndex
        ' The backup item shares bGIndex with the sort-order item, so the two always appear
        ' together.
        mPopTableBak.Visible = m_oMenuState.bGIndex

        ' 编辑主菜单项可见性控制
        '编辑器
        mPopTable.Visible = (m_oMenuState.bGEdit Or m_oMenuState.bGEditTmpWord)
        '规则编辑器
        mPopRule1.Visible = (m_oMenuState.bGEditTmpWord)
        '模板导出到word文档
        mPopExportWordFile.Visible = (m_oMenuState.bGUpd)
        '规则编辑器
        mPopRule.Visible = (m_oMenuState.bGEdit)
        '流程编辑器
        mPopWorkFlow.Visible = (m_oMenuState.bGEdit)
        ' Workflow deletion has its own flag, unlike the other workflow and rule editors, which
        ' follow bGEdit.
        mPopDelWorkFlow.Visible = (m_oMenuState.bGDelWorkFlow)

        '关闭
        mPopClose.Visible = m_oMenuState.bGClose
        '提示文字输入
        mPopMsgFill.Visible = m_oMenuState.bGEdit
        ' The lock and notice items follow bGEdit, the same as the prompt-text item above.
        mPopLockExp.Visible = m_oMenuState.bGEdit
        '节点重定位
        mPopNoticeExp.Visible = m_oMenuState.bGEdit

        '转换到类
        mPopClass.Visible = m_oMenuState.bGChangeClass

        '控制分隔符

        bNewDsTable = (m_oMenuState.bGNewTmp _
               Or m_oMenuState.bGNew _
               Or m_oMenuState.bGProp _
               Or m_oMenuState.bGDel _
               Or m_oMenuState.bGEdit _
               Or m_oMenuState.bGSaveAs _
               )
        ' The first popup separator also needs at least one of the open, new, property, delete,
        ' edit or save-as groups to be visible above it.
        mPopSepProp.Visible = bNewDsTable And (m_oMenuState.bGAuth Or m_oMenuState.bGProp)
        If Not bNewDsTable Then
            bNewDsTable = (m_oMenuState.bGAuth Or m_oMenuState.bGProp)
        End If
        mPopSepInit.Visible = bNewDsTable And m_oMenuState.bGInit
        If Not bNewDsTable Then
            bNewDsTable = (m_oMenuState.bGInit)
        End If
        mPopSepDelData.Visible = bNewDsTable And m_oMenuState.bGDelData
        If Not bNewDsTable Then
            bNewDsTable = (m_oMenuState.bGDelData)
        End If
        mPopSepTable.Visible = bNewDsTable And m_oMenuState.bGEdit
        If Not bNewDsTable Then
            bNewDsTable = (m_oMenuState.bGEdit)
        End If
        ' These two separators do not update the flag, because bGEdit was already folded into it
        ' just above.
        mPopSepMsgFill.Visible = bNewDsTable And m_oMenuState.bGEdit
        mPopSepLockExp.Visible = bNewDsTable And m_oMenuState.bGEdit
        ' The import/export separator is keyed on bGExport or Import, while the import item itself
        ' uses bGImport.
        mPopSepImport.Visible = bNewDsTable And (m_oMenuState.bGExport _
                Or m_oMenuState.Import)
        If Not bNewDsTable Then
            bNewDsTable = (m_oMenuState.bGExport _
                Or m_oMenuState.Import)
        End If
        mPopSepClose.Visible = bNewDsTable And m_oMenuState.bGClose
        If Not bNewDsTable Then
            bNewDsTable = (m_oMenuState.bGClose)
        End If
        mPopSepExec.Visible = bNewDsTable And m_oMenuState.bGExec
        If Not bNewDsTable Then
            bNewDsTable = (m_oMenuState.bGExec)
        End If
        mPopSepRefers.Visible = bNewDsTable And m_oMenuState.bGRefers
        If Not bNewDsTable Then
            bNewDsTable = (m_oMenuState.bGRefers)
        End If
        mPopSepReg.Visible = bNewDsTable And _
        (m_oMenuState.bGReg Or m_oMenuState.bGUnreg)
        If Not bNewDsTable Then
            bNewDsTable = (m_oMenuState.bGReg _
                Or m_oMenuState.bGUnreg _
                )
        End If
        ' The index separator ends the chain. The workflow-deletion separator is outside the chain
        ' and depends only on its own flag.
        mPopSepIndex.Visible = bNewDsTable And m_oMenuState.bGIndex
        mPopSepDelWorkFlow.Visible = (m_oMenuState.bGDelWorkFlow)

        '工具条
        tbNew_T.Visible = m_oMenuState.bGNewTmp
        tbNew.Visible = m_oMenuState.bGNew
        tbSepNew.Visible = (m_oMenuState.bGNew Or m_oMenuState.bGNewTmp)
        tbOpen.Visible = (m_oMenuState.bGEdit Or m_oMenuState.bGOpen)
        ' bDataObj chooses which of two property buttons shows; for any state, at most one of
        ' tbProp and tsbProp is visible.
        tbProp.Visible = (m_oMenuState.bGProp AndAlso Not m_oMenuState.bDataObj)
        tsbProp.Visible = (m_oMenuState.bGProp AndAlso m_oMenuState.bDataObj)
        tsmTable.Visible = (m_oMenuState.bGEdit OrElse m_oMenuState.bGEditTmpWord)
        tsmWorkFlow.Visible = m_oMenuState.bGEdit
        tsmRule.Visible = m_oMenuState.bGEdit
        ' The same bDataObj choice applies to authority: tsmAuth for data objects and tbAuth
        ' otherwise.
        tsmAuth.Visible = (m_oMenuState.bGAuth AndAlso m_oMenuState.bDataObj)
        tsmRule1.Visible = m_oMenuState.bGEditTmpWord
        tbBtnDesign.Visible = m_oMenuState.bGDesign
        tbDelete.Visible = m_oMenuState.bGDel
        tbAuth.Visible = (m_oMenuState.bGAuth AndAlso Not m_oMenuState.bDataObj)
        tbRefers.Visible = m_oMenuState.bGRefers
        tbUpd.Visible = m_oMenuState.bGUpd
        ' This replaces the value set for tbSepNew a few lines above, so the separator now also
        ' shows when only bGDel or bGEdit is set.
        tbSepNew.Visible = (m_oMenuState.bGNewTmp _
               Or m_oMenuState.bGNew _
               Or m_oMenuState.bGDel _
               Or m_oMenuState.bGEdit)
        tbSepProp.Visible = (m_oMenuState.bGProp Or m_oMenuState.bGAuth)
        tbSepRefers.Visible = m_oMenuState.bGRefers
        tbSortDown.Visible = m_oMenuState.bSortDown
        tbSortUp.Visible = m_oMenuState.bSortUp
        tbSortSave.Visible = m_oMenuState.bSortSave
        ' The sort separator depends only on bSortUp, not on bSortDown or bSortSave.
        tbSepSort.Visible = m_oMenuState.bSortUp

        '主菜单
        mNew_T.Visible = m_oMenuState.bGNewTmp
        ' Main-menu items mostly mirror the popup items. Save-as here follows bGEdit rather than
        ' bGSaveAs.
        mNew.Visible = m_oMenuState.bGNew
        mProp.Visible = m_oMenuState.bGProp
        mReplaceTmpFile.Visible = m_oMenuState.bGReplaceTmpFile
        mSepProp.Visible = (m_oMenuState.bGAuth Or m_oMenuState.bGProp)
        mAuth.Visible = m_oMenuState.bGAuth
        mOpen.Visible = (m_oMenuState.bGEdit Or m_oMenuState.bGOpen)
        mTable.Visible = m_oMenuState.bGEdit
        mRule.Visible = m_oMenuState.bGEdit
        mRule1.Visible = m_oMenuState.bGEditTmpWord
        mExportWordFile.Visible = m_oMenuState.bGUpd
        mWorkFlow.Visible = m_oMenuState.bGEdit
        mMsgFill.Visible = m_oMenuState.bGEdit
        mLockExp.Visible = m_oMenuState.bGEdit
        mNoticeExp.Visible = m_oMenuState.bGEdit
        mRefers.Visible = m_oMenuState.bGRefers
        mImport.Visible = m_oMenuState.bGImport
        mExport.Visible = m_oMenuState.bGExport
        mSepClose.Visible = m_oMenuState.bGClose
        mClose.Visible = m_oMenuState.bGClose
        mSaveAs.Visible = m_oMenuState.bGEdit
        mDel.Visible = m_oMenuState.bGDel
        mExc.Visible = m_oMenuState.bGExec
        mSepExc.Visible = m_oMenuState.bGExec
        mInit.Visible = m_oMenuState.bGInit
        mSepInit.Visible = m_oMenuState.bGInit
        mDelData.Visible = m_oMenuState.bGDelData
        mSepDelData.Visible = m_oMenuState.bGDelData
        mReg.Visible = m_oMenuState.bGReg
        mUnReg.Visible = m_oMenuState.bGUnreg
        ' The register separator also accepts bUnreg in addition to the two bG flags used for the
        ' items.
        mSepReg.Visible = (m_oMenuState.bGUnreg _
               Or m_oMenuState.bUnreg _
               Or m_oMenuState.bGReg)
        mIndex.Visible = m_oMenuState.bGIndex
        mSepIndex.Visible = m_oMenuState.bGIndex
        mClass.Visible = m_oMenuState.bGChangeClass

        '主菜单分隔符
        bNewDsTable = (m_oMenuState.bGProp Or m_oMenuState.bGAuth)
        ' This recomputes mSepProp with the same expression as earlier and overrides the values
        ' set above for mSepInit and mSepDelData.
        mSepProp.Visible = bNewDsTable
        If Not bNewDsTable Then
            bNewDsTable = (m_oMenuState.bGEdit)
        End If
        ' Whatever the flag holds, the result is just bGEdit: if bGProp or bGAuth is set, the flag
        ' is True; otherwise it was set to bGEdit. So mSepInit and mSepDelData end up following
        ' bGEdit, not bGInit or bGDelData.
        mSepInit.Visible = bNewDsTable And m_oMenuState.bGEdit
        mSepDelData.Visible = bNewDsTable And m_oMenuState.bGEdit
        mSepTable.Visible = bNewDsTable And m_oMenuState.bGEdit
        mSepMsgFill.Visible = bNewDsTable And m_oMenuState.bGEdit
        mSepLockExp.Visible = bNewDsTable And m_oMenuState.bGEdit
        mSepRefers.Visible = bNewDsTable And m_oMenuState.bGRefers
        If Not bNewDsTable Then
            bNewDsTable = (m_oMenuState.bGRefers)
        End If
        mSepExport.Visible = bNewDsTable And (m_oMenuState.bGExport _
                Or m_oMenuState.Import)
    End Sub
#End Region

#Region "列表显示"
    ''' <summary>
    ''' Called to reload the grid for the current node. m_bShowData stays True while the loader runs
    ''' and is cleared before RowColChanged is raised for the selected row.
    ''' </summary>
    Friend Sub RefreshGrid()
        m_chkMulti.Visible = False
        grd.AutoSort = True
        m_bShowData = True
        ' Node types 12 and 23 have no case, so for them the grid keeps its previous content.
        ' Types 22 and 25–27 go to ShowGrid_CaxWriters, whose body is empty.
        Select Case m_oState.NodType
            Case 1
                ShowGrid_Tmp("")
            Case 2
                ShowGrid_Tmp(m_oState.ItemKey)
            Case 3
                ShowGrid_Std()
            Case 4
                ShowGrid_Std_SysVar()
            Case 5
                ShowGrid_Std_Id()
            Case 6
                ShowGrid_Std_Dropdown()
            Case 7
                ShowGrid_Std_List()
            Case 8
                ShowGrid_Std_Tree()
            Case 9
                ShowGrid_Std_2dBarcode()
            Case 10
                ShowGrid_Std_InfoCollection()
            Case 11
                ShowGrid_Std_Signature()
            Case 13
                ShowGrid_Udt()
            Case 14
                ShowGrid_Table(1)
            Case 15
                ShowGrid_Table(2)
            Case 16
                ShowGrid_Table(3)
            Case 17
                ShowGrid_View()
            Case 18
                ShowGrid_DsRoot()
            Case 19
                ShowGrid_DsTable()
            Case 21
                ShowGrid_Banner()
            Case 20
                ShowGrid_Nav()
            Case 0
                ShowGrid_RecentOpen()
            Case 22, 25, 26, 27
                ShowGrid_CaxWriters()
            Case 24
                ShowGrid_MbFunc()
        End Select
        ' Keeps the remembered row inside the new row count. For example, index 7 with 3 rows
        ' becomes 2, and any index with 0 rows becomes -1. An index of -1 becomes 0 once rows
        ' exist.
        If m_iGridCurIndex >= grd.Rows.Count Then
            m_iGridCurIndex = grd.Rows.Count - 1
        ElseIf m_iGridCurIndex = -1 AndAlso grd.Rows.Count > 0 Then
            m_iGridCurIndex = 0
        End If
        ' Sorting is applied before selecting, so the index is applied to the sorted order.
        SetGridDefaultSort()
        grd.SelectedRow(m_iGridCurIndex)
        m_bShowData = False
        ' The row-change handler runs with m_bShowData already False and the last argument True,
        ' once per refresh, even when the index is -1.
        RowColChanged(m_iGridCurIndex, 0, True, 0)
        grd.AutoResizeColumns()
    End Sub

    Private Sub ShowGrid_CaxWriters()
    End Sub

    Private Sub ShowGrid_MbFunc()
        Dim i As Integer
        Dim dt As DataTable
        Dim oFunc As ESMbCore.EsMbFunc
        Dim oFuncs As ESMbCore.EsMbFuncs
        Dim dr As DataRow
        Dim sType As String

        ' The list loads only when the login feature level is 2 or more; otherwise the grid is not
        ' rebound and keeps the previous node's rows.
        If ModUIPubDef.g_newConnState.loginInfo.feature >= 2 Then
            Try
                oFuncs = New ESMbCore.EsMbFuncs
                oFuncs.Connect(ModUIPubDef.g_newConnState, "")
                ' A failed GetAll is turned into an error, which the Catch below reports with code
                ' 733.
                If Not oFuncs.GetAll() Then
                    Err.Raise(oFuncs.ErrNumber, , oFuncs.ErrDescription)
                End If
                ' The notice is shown whenever any function exists, but the list is still built
                ' and bound afterwards.
                If oFuncs.Count > 0 Then
                    ErrorControl.EchoMsg("此功能已挪至 iESWeb2 网站，请打开浏览器进行设计")
                End If
                dt = New DataTable
                dt.Columns.Add("Id", GetType(Integer))
                dt.Columns.Add(ResourceControl.LoadResString("R60023", "编号"), GetType(String))
                dt.Columns.Add(ResourceControl.LoadResString("R60024", "名称"), GetType(String))
                dt.Columns.Add("linkId", GetType(String))
                dt.Columns.Add(ResourceControl.LoadResString("R60025", "模板名称"), GetType(String))
                dt.Columns.Add("linkType", GetType(Integer))
                dt.Columns.Add(ResourceControl.LoadResString("R60029", "类别"), GetType(String))
                ' These are 1-based grid column positions matching the DataTable columns added
                ' above: Id is column 1, name 3, link id 4, template name 5 and link type 6.
                m_oState.Id = 1
                m_oState.Name = 3
                m_oState.RtId = 4
                m_oState.RtName = 5
                m_oState.LinkType = 6
                grd.RowCount = oFuncs.Count
                i = 0
                ' sType is set once outside the loop. A function whose opType matches none of the
                ' three cases therefore shows the previous row's label, or an empty string if it
                ' is the first row.
                sType = ""
                For Each oFunc In oFuncs.List
                    With oFunc
                        Select Case .opType
                            Case Enum_FuncOpType.FillTmp
                                sType = ResourceControl.LoadResString("R59411", "填报模板")
                            Case Enum_FuncOpType.ShowTmpData
                                sType = ResourceControl.LoadResString("R59412", "显示模板数据")
                            Case Enum_FuncOpType.CustomQuery
                                sType = ResourceControl.LoadResString("R59414", "自定义查询")
                        End Select
                        dr = dt.NewRow()
                        dr(0) = .funcId
                        dr(1) = .funcNo
                        dr(2) = .funcName
                        dr(3) = .linkId
                        dr(4) = .linkName
                        dr(5) = .linkType
                        dr(6) = sType
                        dt.Rows.Add(dr)
                        i += 1
                    End With
                Next
                grd.ChkMultiSelect = False
                grd.FilteringEnabled = True
                ' "1,4,6" names the Id, linkId and linkType columns by 1-based position.
                grd.SetDataSource(dt, "1,4,6", "", SortOrder.None, Nothing)
            Catch ex As Exception
                ErrorControl.EchoError(733, ex.Message, "", True, 0)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Lists the tables found in the data source named by the current tree node's text, then marks
    ''' each one that is already registered in the repository with its id and alias.
    ''' </summary>
    Private Sub ShowGrid_DsTable()
        Dim i As Integer
        Dim eDbmsType As CESEnum_DBMSType
        Dim j As Integer
        Dim dt As DataTable
        Dim oTables As New ESDBTables
        Dim oDDTables As New DDTables
        Dim oRepo As New ESDataSourceRepo
        Dim oFilter As New CESType_FilterTable

        On Error GoTo ErrHandle
        dt = New DataTable
        dt.Columns.Add("Id", GetType(String))
        dt.Columns.Add(ResourceControl.LoadResString("R60024", "名称"), GetType(String))
        dt.Columns.Add(ResourceControl.LoadResString("R60029", "类别"), GetType(String))
        dt.Columns.Add("schem", GetType(String))
        dt.Columns.Add(ResourceControl.LoadResString("R60030", "已注册"), GetType(String))
        dt.Columns.Add(ResourceControl.LoadResString("R60031", "别名"), GetType(String))
        Dim dr As DataRow
        Dim sDb As String
        Dim sDsName As String = tv.CurrentNode().Text
        oRepo.Connect(ModUIPubDef.g_newConnState, "", "")
        ' The DBMS type and database name are initialised here, passed to GetNativeTables, and
        ' then stored in m_oState together with the data source name.
        eDbmsType = CESEnum_DBMSType.CES_DBMS_SQLSERVER
        sDb = ""
        oDDTables = oRepo.GetNativeTables(sDsName, eDbmsType, sDb)
        ' The repository reports failure through ErrNumber, which is raised here to reach
        ' ErrHandle.
        If oRepo.ErrNumber <> 0 Then
            Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
        End If
        With m_oState
            .Id = 1
            .Name = 2
            .DsName = sDsName
            .DbmsType = eDbmsType
            .Db = sDb
        End With
        For i = 0 To oDDTables.Count - 1
            With oDDTables.Item(i)
                dr = dt.NewRow()
                ' Id, the registered mark and the alias start empty; the matching loop below fills
                ' them for registered tables.
                dr(0) = ""
                dr(1) = .Name
                dr(2) = .type
                dr(3) = .schem
                dr(4) = ""
                dr(5) = ""
                dt.Rows.Add(dr)
            End With
        Next
        grd.FilteringEnabled = True
        grd.ChkMultiSelect = False
        grd.SetDataSource(dt, "1", "", SortOrder.None, Nothing)
        ' Multi-select is turned off while binding and turned back on afterwards, so this list
        ' offers check-box selection.
        grd.ChkMultiSelect = True
        oFilter.fdsName = sDsName
        oTables = SimpleQry.GetDBTables(oFilter, True, False)
        If oTables.Count <> 0 Then
            For i = 0 To grd.RowCount - 1
                For j = 0 To oTables.Count - 1
                    With oTables.Item(j)
                        ' grd.Text uses 1-based columns: 2 is the native name and 4 the schema. A
                        ' registered table with an empty schema matches the name in every schema.
                        ' A row matching several registered entries keeps the last one's id and
                        ' alias.
                        If grd.Text(i, 2) = .RealName AndAlso (grd.Text(i, 4) = .Schem Or .Schem = "") Then
                            grd.Text(i, 1) = CStr(.Id)
                            grd.Text(i, 5) = ResourceControl.LoadResString("R60032", "是")
                            grd.Text(i, 6) = .Name
                        End If
                    End With
                Next
            Next
        End If
' Both the normal path and ErrHandle end here. After an error, rows already bound stay in the
' grid.
ExitProc:
        oRepo = Nothing
        oTables = Nothing
        oDDTables = Nothing
        oFilter = Nothing
        Exit Sub
ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume ExitProc
    End Sub

    ''' <summary>
    ''' Lists every configured data source with its DBMS type name, server and database; the id is
    ''' the last column.
    ''' </summary>
    Private Sub ShowGrid_DsRoot()
        Dim i As Integer
        Dim dt As DataTable
        Dim oDataSources As New cESDataSources
        Dim dr As DataRow
        Dim sTypeName As String = String.Empty

        On Error GoTo ErrHandle
        dt = New DataTable
        dt.Columns.Add(ResourceControl.LoadResString("R60024", "名称"), GetType(String))
        dt.Columns.Add(ResourceControl.LoadResString("R60033", "数据源类型"), GetType(String))
        dt.Columns.Add(ResourceControl.LoadResString("R60034", "远程服务器"), GetType(String))
        dt.Columns.Add(ResourceControl.LoadResString("R60035", "数据库"), GetType(String))
        dt.Columns.Add("id", GetType(Integer))
        Dim sServer As String
        With m_oState
            .Id = 5
            .Name = 1
        End With
        oDataSources = SimpleQry.GetAllDataSource()
        For i = 0 To oDataSources.Count - 1
            With oDataSources.Item(i)
                ' The server column stays blank for non-DBMS sources and for SQL home instances;
                ' only other DBMS sources show DataSrc.
                If .DsType <> CESEnum_DsType.CES_DSTYPE_DBMS Then
                    sServer = ""
                ElseIf .SqlHomeInst Then
                    sServer = ""
                Else
                    sServer = .DataSrc
                End If
                sTypeName = GetDBsTypeName(.DbmsType)
                dr = dt.NewRow()
                dr(0) = .Name
                dr(1) = sTypeName
                dr(2) = sServer
                dr(3) = .Db
                dr(4) = .Id
                dt.Rows.Add(dr)
            End With
        Next
        grd.ChkMultiSelect = False
        grd.FilteringEnabled = True
        grd.SetDataSource(dt, "5", "", SortOrder.None, Nothing)
ExitProc:
        oDataSources = Nothing
        Exit Sub
ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Parent.Text, True, 0)
        Resume ExitProc
    End Sub

    ''' <summary>
    ''' Maps a DBMS type to its display name. Any type not listed returns an empty string, and only
    ''' the DM entry is read from resources.
    ''' </summary>
    Private Function GetDBsTypeName(ByVal dsType As CESEnum_DBMSType) As String
        Dim sName As String = ""
        Select Case dsType
            Case CESEnum_DBMSType.CES_DBMS_SQLSERVER
                sName = "Sql Server"
            Case CESEnum_DBMSType.CES_DBMS_ACCESS
                sName = "Access"
            Case CESEnum_DBMSType.CES_DBMS_SYBASE
                sName = "Sybase"
            Case CESEnum_DBMSType.CES_DBMS_ORACLE
                sName = "Oracle"
            Case CESEnum_DBMSType.CES_DBMS_ORACLE11G
                sName = "Oracle11g"
            Case CESEnum_DBMSType.CES_DBMS_INFORMIX
                sName = "Informix"
            Case CESEnum_DBMSType.CES_DBMS_MYSQL
                sName = "MySql"
            Case CESEnum_DBMSType.CES_DBMS_DB2WIN
                sName = "DB2ForWindows"
            Case CESEnum_DBMSType.CES_DBMS_DB2AS400
                sName = "DB2ForAS400"
            Case CESEnum_DBMSType.CES_DBMS_SQLANYWHERE
                sName = "Sql Anywhere"
            Case CESEnum_DBMSType.CES_DBMS_DM
                sName = ResourceControl.LoadResString("R61203", "达梦数据库")
            Case CESEnum_DBMSType.CES_DBMS_POSTGRESQL
                sName = "PostgreSql"
        End Select
        Return sName
    End Function

    ''' <summary>
    ''' Lists the views visible to the current user, optionally limited to one class by
    ''' m_oState.ItemKey, with creator and last-change information.
    ''' </summary>
    Private Sub ShowGrid_View()
        Dim i, iCount As Integer
        Dim dt As DataTable
        Dim dr As DataRow
        Dim oRepo As ESDBViewRepo
        Dim oViews As New ESDBViews
        oRepo = New ESDBViewRepo

        On Error GoTo ErrHandle
        dt = New DataTable
        dt.Columns.Add("id", GetType(Integer))
        dt.Columns.Add(ResourceControl.LoadResString("R60036", "视图名"), GetType(String))
        dt.Columns.Add(ResourceControl.LoadResString("R60037", "基表"), GetType(String))
        dt.Columns.Add(ResourceControl.LoadResString("R60047", "创建者"), GetType(String))
        dt.Columns.Add(ResourceControl.LoadResString("R60038", "创建日期"), GetType(DateTime))
        dt.Columns.Add("ClassId", GetType(Integer))
        dt.Columns.Add(ResourceControl.LoadResString("R50081", "最后修改"), GetType(String))
        dt.Columns.Add(ResourceControl.LoadResString("R50082", "最后修改时间"), GetType(DateTime))
        dt.Columns.Add(ResourceControl.LoadResString("R37041", "备注"), GetType(String))
        With m_oState
            .Id = 1
            .Name = 2
            .ClassId = 6
        End With
        oRepo.Connect(ModUIPubDef.g_newConnState, "", "")
        With oRepo
            ' Passing 0 requests all views. That happens only when the ACL rule allows admins to
            ' design every view and the user name is "admin" in any letter case; otherwise the
            ' user's own id is passed.
            oViews = .GetAllForDesigner(CInt(IIf(ModUIPubDef.g_oAclRule.AdminDesignAllView AndAlso ModUIPubDef.goUser.Name.ToLower() = "admin", 0, ModUIPubDef.goUser.Id)))
        End With
        ' A Nothing result is treated as failure and raised with the repository's error details.
        If oViews Is Nothing Then
            Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
        End If
        iCount = oViews.Count
        If iCount <> 0 Then
            For i = 0 To iCount - 1
                With oViews.Item(i)
                    ' The key must appear between dots in the view's path. For example, key 12
                    ' matches ".3.12.7." but not ".112.". An empty key keeps every view.
                    If .Path.Contains("." & m_oState.ItemKey & ".") Or m_oState.ItemKey = "" Then
                        dr = dt.NewRow()
                        dr(0) = .Id
                        dr(1) = .Name
                        dr(2) = .BaseTables
                        dr(3) = .CreUName
                        dr(4) = .CreTime
                        dr(5) = .ClassId
                        dr(6) = .UpdUName
                        dr(7) = .UpdTime
                        dr(8) = .Remark
                        dt.Rows.Add(dr)
                    End If
                End With
            Next
        End If
        grd.ChkMultiSelect = False
        grd.FilteringEnabled = True
        ' Column positions 1 and 6 are the id and ClassId columns, matching m_oState.Id and
        ' ClassId.
        grd.SetDataSource(dt, "1,6", "", SortOrder.None, Nothing)
ExitProc:
        oViews = Nothing
        Exit Sub
ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume ExitProc
    End Sub

    ''' <summary>
    ''' tableType is 1, 2 or 3, passed by RefreshGrid for node types 14–16. Only created tables are
    ''' listed, and views are excluded unless tableType is 3.
    ''' </summary>
    Private Sub ShowGrid_Table(ByVal tableType As Integer)
        Dim i, iCount As Integer
        Dim dt As DataTable
        Dim oTables As New ESDBTables
        Dim oFilter As New CESType_FilterTable

        On Error GoTo ErrHandle
        dt = New DataTable
        dt.Columns.Add("id", GetType(Integer))
        dt.Columns.Add(ResourceControl.LoadResString("R60039", "表名"), GetType(String))
        dt.Columns.Add(ResourceControl.LoadResString("R60038", "创建日期"), GetType(DateTime))
        dt.Columns.Add(ResourceControl.LoadResString("R60040", "用于模板"), GetType(String))
        Dim dr As DataRow
        With m_oState
            .Id = 1
            .Name = 2
        End With
        With oFilter
            .createdOnly = True
            If tableType <> 3 Then
                .noView = True
            End If
            .tableType = tableType
        End With
        oTables = SimpleQry.GetDBTables(oFilter, False, True)
        iCount = oTables.Count
        If iCount <> 0 Then
            For i = 0 To iCount - 1
                With oTables.Item(i)
                    dr = dt.NewRow()
                    dr(0) = .Id
                    dr(1) = .Name
                    dr(2) = .CreTime
                    ' Holds the names of the templates that use the table.
                    dr(3) = .MapByRtNames
                    dt.Rows.Add(dr)
                End With
            Next
        End If
        grd.ChkMultiSelect = False
        grd.FilteringEnabled = True
        grd.SetDataSource(dt, "1", "", SortOrder.None, Nothing)
ExitProc:
        oTables = Nothing
        Exit Sub
ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume ExitProc
    End Sub
#End Region

End Class

End Namespace
