' Fills the data view with work items, table records, notices and a recent-use list, and
' highlights cells that match the current fuzzy filter. ShowGrid_wi and ShowData_Wi query a
' repository through g_newConnState and hand the recordset, paging and sort values to
' ShowData.ShowGrid_new. ShowData_Wi also stores the loaded tables in m_oTabsNew, works out where
' link columns sit, and then calls GetHighlightKeys and SetHighlight on the main grid. ShowNotices
' adds columns with InitNotice before adding rows to grd, and ShowRecentUse fills lvRecOpen from
' id and name lists. Failures are raised into On Error handlers that report them with EchoError.
Imports Ocx11.MyGrid
Imports CLDBCommon
Imports ESCore3.Objects
Imports System.Xml
Imports ESCore3
Imports ESCore3.Utils
Imports ESFileForm2



Namespace FenvaVex
Partial Public Class uo_Data
    Inherits Uo_BaseControl

#Region "自动生成的属性函数"

#End Region

#Region "全局变量"

    ''' <summary>
    ''' Header and view state passed to ShowData.ShowGrid_new; m_oState also supplies RtId,
    ''' RealType, Filter, DataFilter, ItemKey and BEmpty to the methods below.
    ''' </summary>
    Private m_oGridHeader As dataGridHeader
    Private m_oState As dataStateSet
    ''' <summary>
    ''' Replaced by ShowData_Wi on each load; item 0 is the main table, and GetHighlightKeys reads
    ''' every table's fields from it.
    ''' </summary>
    Private m_oTabsNew As ESRtTables
    Private m_oQry As cESQry
    ''' <summary>
    ''' Status texts for the notice grid's third column: m_sOverDue when ValidDates is -1, m_sValue
    ''' for every other value, including 0.
    ''' </summary>
    Private m_sOverDue As String
    Private m_sValue As String
    ''所有表格中表示图片的列名集合
    Private m_sPicCols As String                        '图片列，带图片预览控件
    ''所有表格中表示单位附件关联列
    Private m_sLinkCols As String                       '关联字段（包括文件字段和档案关联字段）
    ''多附件字段
    Private m_sMultiFileCols As String
    ''' <summary>
    ''' Filled by MakeLinkNos and passed to ShowGrid_new; the comma-separated column lists above are
    ''' tested with ItemExists in ShowData_Wi.
    ''' </summary>
    Private m_arrLinkNos(,) As String                '关联文件号，与关联字段标题一一对应
    '档案与档案可以建立档案关联
    '表单字段可以链接到档案某一字段
    Private m_sFldLinkCols As String                       '档案关联字段（包括文件字段和档案关联字段）
#End Region


#Region "属性"
#End Region

#Region "主要程序"

    ''' <summary>
    ''' 根据筛选条件获取某张表中需要高亮显示的字段列表。
    ''' </summary>
    ''' <param name="tblName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetHighlightKeys(ByVal tblName As String) As List(Of String)
        ' Each child of the filter node holds elements whose rtTName and rtfName attributes name a
        ' table and one of its fields.
        Dim filterXml As XmlNode = SettingXmlHelper.GetFilterXml(m_oState.RtId)

        Dim filterFields As Dictionary(Of String, List(Of String))
        filterFields = New Dictionary(Of String, List(Of String))
        If Not filterXml Is Nothing Then
            ' Fields are grouped by table name with no de-duplication; an element without rtTName
            ' lands under the key returned by GetAttribute for a missing attribute.
            For Each item As XmlElement In filterXml.ChildNodes
                Dim fldName As String
                Dim tName As String

                For Each el As XmlElement In item.ChildNodes
                    tName = el.GetAttribute("rtTName")
                    fldName = el.GetAttribute("rtfName")
                    If Not filterFields.ContainsKey(tName) Then
                        filterFields.Add(tName, New List(Of String))
                    End If

                    filterFields.Item(tName).Add(fldName)
                Next

            Next
        End If

        ' Fallback when the saved filter names no fields: for non-view nodes every field of every
        ' loaded table is a key, and for views the query's main dataset fields plus each
        ' sub-table's fields.
        If (filterFields.Count = 0) Then
            If m_oState.RealType <> CESEnum_DataTvType.View And Not m_oTabsNew Is Nothing Then
                For Each oTb As ESRtTable In m_oTabsNew
                    For Each oFld As ESRtField In oTb.Fields
                        If Not filterFields.ContainsKey(oTb.Name) Then
                            filterFields.Add(oTb.Name, New List(Of String))
                        End If

                        filterFields.Item(oTb.Name).Add(oFld.Name)
                    Next
                Next
            ElseIf m_oState.RealType = CESEnum_DataTvType.View AndAlso Not Me.m_oQry Is Nothing Then
                For Each oFld As cESQryFld In Me.m_oQry.Flds
                    If Not filterFields.ContainsKey(m_oQry.Ds.DtName) Then
                        filterFields.Add(Me.m_oQry.Ds.DtName, New List(Of String))
                    End If

                    filterFields.Item(m_oQry.Ds.DtName).Add(oFld.FldName)
                Next

                For Each oSubTb As cESQrySubTab In Me.m_oQry.SubTabs
                    For Each oFld As cESQryFld In oSubTb.Flds
                        If Not filterFields.ContainsKey(oSubTb.DtName) Then
                            filterFields.Add(oSubTb.DtName, New List(Of String))
                        End If

                        filterFields.Item(oSubTb.DtName).Add(oFld.FldName)
                    Next

                Next
            End If
        End If



        ' Exact, case-sensitive match on the table name; a table with no entry gets an empty list,
        ' so SetHighlight marks nothing.
        For Each key As String In filterFields.Keys
            If key = tblName Then
                Return filterFields.Item(key)
            End If
        Next

        Return New List(Of String)
    End Function

    ''' <summary>
    ''' 模糊筛选功能，自动高亮某一列匹配的单元格。
    ''' </summary>
    ''' <param name="tabIndex">索引</param>
    ''' <remarks></remarks>
    Private Sub SetHighlight(ByVal tabIndex As Integer)
        ' Nothing is highlighted when there is no RtId or the fuzzy filter text is empty.
        Dim qryId As String = m_oState.RtId
        Dim val As String = GetFilter()

        If qryId <> "" Then
            If val = "" Then
                Return
            End If

            ' The tab caption is used as the table name for key lookup, and the page's first
            ' control is cast to Uo_PageData to reach its grid.
            Dim page As TabPage = Me.UoData.uoDetailTables.tab.TabPages(tabIndex)
            Dim uopage As Uo_PageData = page.Controls(0)


            '当前数据表格
            SetHighlight(uopage.dataGrid, GetHighlightKeys(page.Text), val)
        End If
    End Sub

    ''' <summary>
    ''' 模糊筛选功能，自动高亮某一列匹配的单元格。
    ''' </summary>
    ''' <param name="grd">要设置高亮的表格</param>
    ''' <param name="keys">要设置高亮的单元格列名</param>
    ''' <param name="val">筛选值</param>
    ''' <remarks></remarks>
    Private Sub SetHighlight(ByVal grd As Ocx11.MyGrid, ByVal keys As List(Of String), ByVal val As String)
        Dim firstRowIndex As Integer = -1

        Dim oVal As Object
        Dim sVal As String

        Dim bContain As Boolean
        Dim bRetVal As Boolean

        ' sVal drops the % wildcards, while val keeps them to choose anchoring; since a prefix or
        ' suffix match is also a containment, any text cell containing sVal is marked, e.g. "%ab"
        ' marks "xaby".
        sVal = val.Trim("%"c)


        ' Only visible columns whose Name is among the keys are scanned.
        For j As Integer = 0 To grd.Columns.Count - 1
            If Not grd.Columns.Item(j).Visible Then
                Continue For
            End If
            If keys.Contains(grd.Columns.Item(j).Name) Then

                For Each row As DataGridViewRow In grd.Rows
                    Dim dataVal As String = row.Cells(j).Value.ToString
                    bContain = False
                    bRetVal = True

                    ' Non-string cells are compared by value: the filter text is converted to the
                    ' cell's type, so "%42%" gives 42 and matches a cell holding 42 but not 420,
                    ' because a successful conversion skips the text tests.
                    If Not TypeOf (row.Cells(j).Value) Is String Then
                        Try
                            oVal = Convert.ChangeType(sVal, row.Cells(j).Value.GetType)
                            If oVal = row.Cells(j).Value Then
                                bContain = True
                            End If
                        Catch ex As Exception
                            ' When conversion fails, such as "abc" against an Integer cell, the
                            ' cell falls back to matching on its ToString text.
                            bRetVal = False
                        End Try
                    End If


                    If TypeOf (row.Cells(j).Value) Is String OrElse Not bRetVal Then
                        If Not val.StartsWith("%") AndAlso dataVal.StartsWith(sVal) Then
                            bContain = True
                        ElseIf Not val.EndsWith("%") AndAlso dataVal.EndsWith(sVal) Then
                            bContain = True
                        ElseIf dataVal.Contains(sVal) Then
                            bContain = True
                        End If
                    End If

                    ' Keeps the smallest matching row index across all columns, e.g. column 1
                    ' matching row 5 and column 3 matching row 2 leaves 2.
                    If bContain Then
                        If firstRowIndex = -1 Then
                            firstRowIndex = row.Index
                        End If

                        If firstRowIndex > row.Index Then
                            firstRowIndex = row.Index
                        End If
                        ' Matches are painted yellow; earlier colours are not reset here.
                        row.Cells(j).Style.BackColor = Color.Yellow
                    End If

                Next
            End If
        Next

        ' The grid selects the first matching row, if there is one.
        If firstRowIndex <> -1 Then
            grd.SelectedRow(firstRowIndex)
        End If

    End Sub

    ''' <summary>
    ''' 列表格示工作项目，包括在办，今日到期与最近逾期。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub ShowGrid_wi(ByVal state As CESEnum_wiState _
        , ByVal pageIndex As Integer _
        , ByVal pageSize As Integer _
        , ByVal sortName As String _
        , ByVal sortMode As SortOrder _
        )
        ' Work-item repository; its list goes straight to ShowGrid_new with empty link, format and
        ' name arguments.
        Dim oSet1 As cWorkItemRepo = New cWorkItemRepo
        Dim oRs1 As CLDBCommon.IESRecordset
        Dim sFields As String = String.Empty
        Dim iPageCount As Integer
        Dim comFilter As String

        comFilter = ""
        On Error GoTo Err_

        '多层文件夹及数据表：
        '但桌面仍然显示各文件本身要处理的工作
        If state = CESEnum_wiState.Completed Then
            ' For completed items GetComFilter returns "no" to skip the query entirely, "all" for
            ' no restriction (sent as an empty filter), or a filter passed to GetList.
            comFilter = GetComFilter()
            If comFilter = "no" Then Exit Sub
            If comFilter = "all" Then comFilter = ""
        End If

        oSet1.Connect(g_newConnState, "", "")

        '取缺省显示列表
        sFields = userDisplayCols.GetShowField(IIf(state = CESEnum_wiState.Completed, "works", "workings"))
        ' Column set comes from the user's "works" or "workings" setting; iPageCount starts at 0
        ' and whatever value it holds after GetList is given to ShowGrid_new.
        iPageCount = 0
        oRs1 = oSet1.GetList(goUser.Id _
                                , state _
                                , iPageCount _
                                , sortName _
                                , pageSize _
                                , pageIndex _
                                , sFields _
                                , sortMode _
                                , comFilter _
                                , GetFilter() _
                                , g_newConnState.loginInfo.agentId _
                                , BannerId _
                                , "" _
                                , goUser.Options)

        ' The repository reports failure through ErrNumber, so it is raised here to reach Err_.
        If oSet1.ErrNumber <> 0 Then
            Err.Raise(oSet1.ErrNumber, , oSet1.ErrDescription)
        End If

        ShowData.ShowGrid_new(m_oGridHeader, m_oState, iPageCount, UoData, oRs1, "", _
                                sortName, sortMode, "", pageIndex, "", "", Nothing, "", Nothing, "")

' After an error Err_ reports it with the parent's caption and resumes here, so no grid is shown
' for that call.
Exit_:
        oSet1 = Nothing
        oRs1 = Nothing
        Exit Sub
Err_:
        EchoError(Err.Number, Err.Description, Me.Parent.Text, True, 0)
        Resume Exit_
    End Sub

    Private Sub ShowData_Wi(ByVal rtId As String _
                            , ByVal state As CESEnum_wiState _
                            , ByVal pageIndex As Integer _
                            , ByVal pageSize As Integer _
                            , ByVal sortName As String _
                            , ByVal sortMode As SortOrder _
                            )
        On Error GoTo Err_

        Dim iTabCount As Integer
        Dim Tab1 As ESRtTable
        Dim oSet As cGetData
        Dim rs As CLDBCommon.IESRecordset
        Dim sFields As String
        Dim iPageCount As Integer
        Dim iTableRtType As Integer
        Dim sFilterFld As String
        Dim fldFormatDict As Dictionary(Of String, String)
        Dim sTableRtId As String = String.Empty

        Dim filter As String
        Dim dataFilter As String
        Dim en_tbl_Refere As String
        Dim en_fld_Exist As String
        Dim en_fld_Link As String
        Dim field_rel As String
        Dim f As Integer
        Dim fldName As String
        Dim tblName As String
        Dim idx As Integer

        iTableRtType = 0
        ' rtId may be "tableId/type": "T12/3" gives table "T12" and type 3, while a value without
        ' "/" (or with it at position 0) uses type 0; a non-numeric type raises into Err_.
        idx = rtId.IndexOf("/")
        If idx > 0 Then
            sTableRtId = rtId.Substring(0, idx)
            iTableRtType = CLng(rtId.Substring(idx + 1))
        Else
            sTableRtId = rtId
            iTableRtType = 0
        End If

        ' With no tables a message is shown and nothing loads; otherwise PrepareDetTbs gets the
        ' count of tables after the first.
        m_oTabsNew = CesControl.GetTabs_new_(sTableRtId, iTableRtType)
        iTabCount = Me.m_oTabsNew.Count
        '至少有一个有用的表
        If iTabCount = 0 Then
            EchoMsg(LoadResString(27662), True, LoadResString(14))
            Exit Sub
        End If
        PrepareDetTbs((iTabCount - 1))

        Tab1 = m_oTabsNew.Item(0)
        ' Completed items use the XML work-item filter instead of the state filter, and "no" ends
        ' the load without querying.
        filter = m_oState.Filter

        If state = CESEnum_wiState.Completed Then
            filter = GetComFilterXml()
            If filter = "no" Then Exit Sub '如果工作项目筛选器为“不显示”,不予查询
        End If

        dataFilter = Me.m_oTabsNew.ReplaceFilterFlds(m_oState.DataFilter, False)

        '取缺省显示列表
        sFields = userDisplayCols.GetShowField(IIf(state = CESEnum_wiState.Working, "working", "work"))

        ' sFilterFld starts empty, goes to GetData_todo or GetData_done, and then to ShowGrid_new
        ' and SetRtFldColumnWidth.
        sFilterFld = String.Empty
        iPageCount = 0

        tblName = m_oTabsNew.Item(0).Name

        oSet = New cGetData
        oSet.Connect(g_newConnState, "", "")

        ' Working items use GetData_todo and every other state uses GetData_done; both receive the
        ' raw DataFilter, the fuzzy filter text and the filter fields for this table.
        If state = CESEnum_wiState.Working Then
            rs = oSet.GetData_todo(sTableRtId, Me.m_oTabsNew, tblName, iTableRtType, iPageCount, sFilterFld, g_oUserOpt, pageSize, pageIndex, goUser.Id, filter, m_oState.DataFilter, sFields, GetFilter(), sortName, sortMode, GetFilterFlds(sTableRtId))
        Else
            rs = oSet.GetData_done(sTableRtId, Me.m_oTabsNew, tblName, iTableRtType, iPageCount, sFilterFld, g_oUserOpt, pageSize, pageIndex, goUser.Id, filter, m_oState.DataFilter, sFields, GetFilter(), sortName, sortMode, GetFilterFlds(sTableRtId))
        End If

        ' A Nothing recordset signals failure; the set's error is raised into Err_.
        If rs Is Nothing Then
            Err.Raise(oSet.ErrNumber,, oSet.ErrDescription)
        End If


        '显示数据
        m_sName = IIf(Tab1.Alias = "", Tab1.Name, Tab1.Alias)

        ' Display formats come only from the first table.
        fldFormatDict = GetFieldsDataFormat(Tab1)

        ' GetPicLinkColsInTables fills the four column lists tested below; if all are empty the
        ' position scan is skipped.
        Call GetPicLinkColsInTables()   '单位附件关联
        ' From here dataFilter holds positions of link columns, not a filter.
        dataFilter = ""
        en_tbl_Refere = ""
        en_fld_Exist = ""
        en_fld_Link = ""
        field_rel = ""
        fldName = ""
        If m_sPicCols = "" And m_sLinkCols = "" Then
            If m_sFldLinkCols = "" And m_sMultiFileCols = "" Then GoTo lbl_ShowGrid
        End If

        ' 控制显示链接的字段顺序
        For f = 0 To rs.fieldCount - 1
            ' Positions are 1-based (f + 1): a picture column at index 2 adds "3" to
            ' en_tbl_Refere, and a field-link column also adds "name:position" to field_rel.
            fldName = rs.fieldName(f)
            If ItemExists(fldName, m_sPicCols, ",") Then
                AppItemToList(f + 1, en_tbl_Refere, ",", False)
            End If

            If ItemExists(fldName, m_sLinkCols, ",") Then
                AppItemToList(f + 1, dataFilter, ",", False)
            End If

            If ItemExists(fldName, m_sFldLinkCols, ",") Then
                AppItemToList(f + 1, en_fld_Exist, ",", False)
                AppItemToList(fldName & ":" & f + 1, field_rel, ",", False)
            End If

            If ItemExists(fldName, m_sMultiFileCols, ",") Then
                AppItemToList(f + 1, en_fld_Link, ",", False)
            End If

        Next
        ' Field-link info becomes "1|positions|name:position,...", e.g. "1|4|Ref:4" for one link
        ' column at index 3.
        If en_fld_Exist <> "" Then
            en_fld_Exist = "1|" & en_fld_Exist & "|" & field_rel
        End If

lbl_ShowGrid:
        ' Preview selection is offered only when picture or link columns exist.
        Me.UoData.ShowPreviewSelect = (en_tbl_Refere <> "" OrElse dataFilter <> "")
        ' MakeLinkNos runs before ShowGrid_new, which receives m_arrLinkNos.
        MakeLinkNos(rs, dataFilter, False)
        ShowData.ShowGrid_new(m_oGridHeader, m_oState, iPageCount, UoData, rs, sFilterFld, _
                                sortName, sortMode, m_sName, pageIndex, _
                                en_tbl_Refere, dataFilter, m_arrLinkNos, en_fld_Exist, fldFormatDict, en_fld_Link)

        ' Column widths are set after the grid is built, using the field returned by the query.
        SetRtFldColumnWidth(sFilterFld)

        '高亮显示搜索的条目
        If Me.GetFilter <> "" Then
            ' Matches are highlighted in the main grid using the first table's keys.
            SetHighlight(Me.UoData.MainGrid, GetHighlightKeys(m_oTabsNew.Item(0).Name), Me.GetFilter)
        End If
Exit_:
        Tab1 = Nothing
        rs = Nothing
        Exit Sub
' Unlike the other handlers this one reports with Err.Source as the caption.
Err_:
        EchoError(Err.Number, Err.Description, Err.Source, True, 0)
        Resume Exit_

    End Sub


    Private Sub ShowNotices()
        Dim I As Integer
        Dim iFlag As Integer = 0  '0-有效的,-1-过期的,
        Dim bTmp As Integer = 0 '是否草稿
        Dim oNts As ESNoticeList = New ESNoticeList
        Dim oSet1 As ESNoticeRepo = New ESNoticeRepo
        Dim rtId As String = ""

        On Error GoTo Err_

        ' The node type sets iFlag (1 valid, -1 expired, 0 otherwise) and bTmp (1 for draft
        ' lists); NoticeRoot keeps 0 and 0, Tmp takes rtId from ItemKey, and the two draft lists
        ' take it from the parent tree node.
        Select Case m_oState.RealType
            Case CESEnum_DataTvType.NoticeRoot
            Case CESEnum_DataTvType.Notice
                bTmp = 0
                iFlag = 0
            Case CESEnum_DataTvType.TmpNotice
                bTmp = 1
                iFlag = 0
            Case CESEnum_DataTvType.Tmp
                bTmp = 1
                iFlag = 0
                rtId = m_oState.ItemKey
            Case CESEnum_DataTvType.ValidNotice
                iFlag = 1
                bTmp = 0
            Case CESEnum_DataTvType.ExpiredNotice
                iFlag = -1
                bTmp = 0
            Case CESEnum_DataTvType.TmpValidNotice
                iFlag = 1
                bTmp = 1
                CheckTmpNotice(rtId)
            Case CESEnum_DataTvType.TmpExpiredNotice
                iFlag = -1
                bTmp = 1
                CheckTmpNotice(rtId)

        End Select

        oSet1.Connect(g_newConnState, "", "")
        ' GetAll returns Nothing on failure, which is raised into Err_.
        oNts = oSet1.GetAll(iFlag, bTmp, rtId)
        If oNts Is Nothing Then
            Err.Raise(oSet1.ErrNumber,, oSet1.ErrDescription)
        End If

        InitNotice()
        ' BEmpty reflects all fetched notices, before the title filter, so it stays False even
        ' when the filter hides every row.
        m_oState.BEmpty = (oNts.Count = 0)
        For I = 0 To oNts.Count - 1
            ' Rows whose title lacks the trimmed filter text are skipped; the test is
            ' case-sensitive.
            If Not String.IsNullOrEmpty(txtFilter.Text.Trim) AndAlso oNts.Item(I).Title.Contains(txtFilter.Text.Trim) = False Then
                Continue For
            End If
            grd.RowCount = grd.RowCount + 1
            ' Expiry is CreTime plus ValidDates days when positive, e.g. 7 gives a date a week
            ' later, otherwise blank; the last, zero-width column holds Id for normal notices and
            ' RcId for drafts.
            grd.SetRow(grd.RowCount - 1, oNts.Item(I).CreTime, oNts.Item(I).Title, IIf(oNts.Item(I).ValidDates = -1, m_sOverDue, m_sValue), IIf(oNts.Item(I).ValidDates > 0, DateAdd("d", oNts.Item(I).ValidDates, oNts.Item(I).CreTime), ""), IIf(bTmp = 0, oNts.Item(I).Id, oNts.Item(I).RcId))
        Next

        Me.grd.AutoResizeColumns()
Exit_:
        '释放所有内存变量
        oNts = Nothing
        Exit Sub
Err_:
        EchoError(Err.Number, Err.Description, Me.Parent.Text, True, 0)
        Resume Exit_
    End Sub

    ''' <summary>
    ''' 显示搜藏夹
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowRecentUse()
        On Error GoTo Err_

        Dim i As Integer
        Dim rsRecentOpen() As String
        Dim rsRecentOpen_id() As String
        Dim rsRecentOpen_name() As String
        Dim iRecNums As Integer
        Dim dataStr As String
        Dim iPos As Integer

        ''新方式 20100309
        'BA模式,取本BA的BA内关注 20091103
        lvRecOpen.Clear()
        ' With no banner the list comes from the user's RecentFillTmps string in the form
        ' "ids|names".
        If m_iBannerId = 0 Then
            '取版面中的关注tab
            dataStr = goUser.RecentFillTmps
            If Len(dataStr) = 0 Then Exit Sub
            rsRecentOpen = Split(dataStr, "|")
            ' An empty first segment means no entries.
            If rsRecentOpen(0) = "" Then Exit Sub
            ' With more than two segments only the first "|" separates: "1,2|x,y|z" gives ids 1,2
            ' and names "x" and "y|z".
            If rsRecentOpen.Length > 2 Then
                iPos = dataStr.IndexOf("|")
                rsRecentOpen_id = Split(dataStr.Substring(0, iPos), ",")
                rsRecentOpen_name = Split(dataStr.Substring(iPos + 1), ",")
            Else
                rsRecentOpen_id = Split(rsRecentOpen(0), ",")
                rsRecentOpen_name = Split(rsRecentOpen(1), ",")
            End If
        Else
            '取本 BA 的关注 tab
            If m_sBaRecentIds = "" Then Exit Sub
            ' With a banner the ids and names come from its own comma-separated lists.
            rsRecentOpen_id = Split(m_sBaRecentIds, ",")
            rsRecentOpen_name = Split(m_sBaRecentNames, ",")
        End If

        ' Loops over every id, so the names list must have at least as many entries; a shorter one
        ' raises into Err_.
        iRecNums = UBound(rsRecentOpen_id)
        '加入到我的收藏夹中

        For i = 0 To iRecNums
            ' Item key is the id, text is the name, and every item shares the TmpRW node icon.
            lvRecOpen.Items.Add(rsRecentOpen_id(i), rsRecentOpen_name(i), DataKey.NodeIcon(CESEnum_DataTvType.TmpRW))
        Next
        ' In List view the view is switched to LargeIcon and back to List after the items are
        ' added.
        If Me.lvRecOpen.View.Equals(View.List) Then
            Me.lvRecOpen.View = View.LargeIcon
            Me.lvRecOpen.View = View.List
        End If

        lvRecOpen.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
Exit_:
        Exit Sub
Err_:
        EchoError(Err.Number, Err.Description, Me.Parent.Text, True, 0)
        Resume Exit_
    End Sub

    '获取临时版模板id
    Private Sub CheckTmpNotice(ByRef rtId As String)

        Dim nodeType As CESEnum_DataTvType
        Dim sKey As String
        Dim node As TreeNode

        ' rtId is read from the parent of the current tree node by splitting its Name; the node
        ' type is discarded, and a node without a parent raises into the caller's handler.
        node = tv.CurrentNode
        node = node.Parent
        sKey = node.Name
        TvNodeKey.SplitNodeKey(sKey, nodeType, rtId)

    End Sub

    '初始化公告信息表
    Private Sub InitNotice()
        ' Five columns in SetRow order: created time, title, status, expiry and a zero-width
        ' column holding the notice key.
        grd.AddCol(LoadResString(42031), 150, CESEnum_GridColEditStyle.TextBoxEdit, CESEnum_GridColDataType.gDateTime)
        grd.AddCol(LoadResString(42032), 200)
        grd.AddCol(LoadResString(42033), 80)
        grd.AddCol(LoadResString(42003), 150, , CESEnum_GridColDataType.gDateTime)
        grd.AddCol("", 0)

    End Sub
#End Region

End Class
End Namespace
