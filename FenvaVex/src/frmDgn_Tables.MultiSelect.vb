' Writes edited field positions and names to the local database, links the search boxes to the
' table and field grids, reads data-format names from XML, and refreshes spec and index
' information. Most of the code implements multi-select on the field grid grdFld. An edit in
' column 0 only refreshes the toolbar. MultiCellChanged copies an edited value from a checked row
' to every other checked row and replays the DataType, Pk and IsMerge handlers for each of them.
' MultiUpDown moves the checked rows, and MultiMenuStatus sets the toolbar buttons from the check
' pattern. KeepMultiSelect snapshots the checks so that a later call with isLoad True can restore
' them, as long as the row count has not changed.
Imports Ocx11.MyGrid
Imports ESPub11
Imports ESCore
Imports CLDBCommon
Imports ESFile11
Imports System.Xml
Imports ESInterface11
Imports ESExpress11
Imports ESERep11

Namespace FenvaVex
Partial Friend Class frmDgn_Tables
    Inherits FenvaVex.BaseDialogForm

    '状态集合. 
    '一个状态表示一组信息.
    '由一个NodeString和一个字符串组成.
    '该NodeString表示了一个节点路径,
    '该字符串可以表示一段内容,一个状态,或者其它什么.
    Private Enum CESEnum_tvType
        Tables = 0
        Table = 1
        Flds = 2
        Fld = 3
        Grp = 4
        Ord = 5
    End Enum

    Private Structure StateSet
        Dim NodType As CESEnum_tvType
        Dim NodKey As String
        Dim ItemKey As String
        Dim ItemText As String
    End Structure

    ''' <summary>
    ''' MultiMenuStatus compares tabs.SelectedIndex with the literal 1, which equals Flds here.
    ''' </summary>
    Private Enum CESEnum_TabName As Integer
        Table = 0
        Flds = 1
        All = 2
        Grp = 3
        Ord = 4
    End Enum

    ''' <summary>
    ''' These values are used as column indexes of grdFld. For example, the text in column OldName
    ''' (19) ties a row to its field in m_oTab.Fields, and the columns MultiCellChanged propagates
    ''' are taken from this list.
    ''' </summary>
    Private Enum CESEnum_Fld As Integer
        Pk = 1
        FldName = 2
        Rng = 3
        DataType = 4
        InnerType = 5
        NotNull = 6
        NoEdit = 7
        Hidden = 8
        IsFindFld = 9
        StdName = 10
        NoClear = 11
        IsMerge = 12
        MergeDependFld = 13
        Special = 14
        IsVirtual = 15
        Link = 16
        FldId = 17
        BaseType = 18
        OldName = 19
        StdId = 20
        AliasName = 21
        Prompt = 22
        InputFinger = 23
        DataFormat = 24
    End Enum

    Private Enum CESEnum_Table As Integer
        TableName = 1
        SheetName = 2
        Created = 3
        Style = 4
        ExtDown = 5
        ExtRight = 6
        Hidden = 7
        AliasName = 8
        Required = 9
        TableId = 10
        OldTabName = 11
    End Enum


    '表节点操作工具按钮

    '指标操作工具按钮


#Region "保存本地数据库表"

    ''' <summary>
    ''' Writes rf, rt, cf, ct, DataRng and the name of every field of every table in m_oTabs to
    ''' es_v_rtfs, with one UpdateTable call per field. Each row is matched by RtId = m_sRtId and
    ''' RtfId = the field's Id, and all updates run inside one transaction.
    ''' </summary>
    Private Function FldsToLocalDB() As Boolean

        ModUIPubDef.g_oEMnew.refreshTmpTable(Me.m_sRtId, 0)


        Dim f As ESRtField
        Dim tabId As Integer

        Dim oSrc As CLDBCommon.IDBAccessor = DBHelper.CreateDba2Local(g_newConnState.db, "")

        ' Both parameter sets are reused for every field and cleared at the start of each pass, so
        ' no column or filter from one field carries into the next update.
        Dim fldsParams As New cESParams
        Dim filterParams As New cESParams
        oSrc.BeginTrans()


        '栏目
        Dim t As ESRtTable
        Dim ii, jj As Integer
        ' The counters start at 1 while the collections are indexed from 0, hence Item(ii - 1) and
        ' Item(jj - 1).
        For ii = 1 To m_oTabs.Count
            t = m_oTabs.Item(ii - 1)

            '-----------------------------------------------------------
            '处理指标
            '-----------------------------------------------------------
            For jj = 1 To t.Fields.Count
                f = t.Fields.Item(jj - 1)
                fldsParams.Clear()

                Call DBHelper.SetCol(fldsParams, "rf", f.Rf, ESDataTypes.esInteger, False, Nothing, False, -1)
                Call DBHelper.SetCol(fldsParams, "rt", f.Rt, ESDataTypes.esInteger, False, Nothing, False, -1)
                Call DBHelper.SetCol(fldsParams, "cf", f.Cf, ESDataTypes.esInteger, False, Nothing, False, -1)
                Call DBHelper.SetCol(fldsParams, "ct", f.Ct, ESDataTypes.esInteger, False, Nothing, False, -1)
                Call DBHelper.SetCol(fldsParams, "DataRng", f.DataRng, ESDataTypes.esString, False, Nothing, False, -1)
                Call DBHelper.SetCol(fldsParams, "FldName", f.Name, ESDataTypes.esString, False, Nothing, False, -1)
                ' tabId holds the field's Id, which becomes the RtfId filter value.
                tabId = f.Id
                filterParams.Clear()
                Call DBHelper.SetCol(filterParams, "RtId", Me.m_sRtId, ESDataTypes.esString, False, Nothing, False, -1)
                Call DBHelper.SetCol(filterParams, "RtfId", tabId, ESDataTypes.esInteger, False, Nothing, False, -1)

                oSrc.UpdateTable("es_v_rtfs", fldsParams, filterParams, Nothing, Nothing, Nothing)

            Next
        Next
        ' The commit comes only after the fields of all tables have been written, so the updates
        ' land together.
        oSrc.CommitTrans()

    End Function

#End Region

#Region "初始化searchbox"
    Private Sub InitForm_SearchBox()
        Me.SearchBoxFlds.Grid = Me.grdFld
        Me.SearchBoxTables.Grid = Me.grdTable
    End Sub
#End Region

#Region "获取数据格式文本"
    ''' <summary>
    ''' Returns "" for empty input. Otherwise it reads the class attribute of root/numeral, converts
    ''' it to CESEnum_FontClass and lets GetFontClassName produce the text.
    ''' </summary>
    Private Function GetDataFormatName(ByVal xml As String) As String
        Dim xmlDoc As XmlDocument
        If xml = "" Then
            Return ""
        End If
        Dim fxdFormat As CESEnum_FontClass
        Dim ele As XmlElement
        xmlDoc = New XmlDocument
        xmlDoc.LoadXml(xml)
        ele = xmlDoc.SelectSingleNode("root/numeral")
        ' The attribute string is converted to the enum implicitly, so it has to hold a numeric
        ' value.
        fxdFormat = ele.GetAttribute("class")
        Return GetFontClassName(fxdFormat)

    End Function
#End Region

#Region "刷新规格信息"

    ''' <summary>
    ''' Opens a cESM connection on g_newConnState and refreshes the spec for t. A False result is
    ''' raised as an error carrying cESM's own number and description, so callers see the failure as
    ''' an exception.
    ''' </summary>
    Private Sub RefreshSpec(ByVal t As ESRtTable)
        Dim bSuccess As Boolean
        Dim esm As cESM
        esm = New cESM
        esm.Connect(g_newConnState, "", "")
        bSuccess = esm.RefreshSpecAfterCreateAndUnCreate(t)
        If Not bSuccess Then
            Err.Raise(esm.ErrNumber, , esm.ErrDescription)
        End If

    End Sub


    '刷新索引
    Private Sub RefreshIndexSpec()
        ' devName and mode start empty and are passed through GetSysVar before
        ' tmp.RefreshIndexSpec uses them together with m_sRtId.
        Dim tmp As cTmpRepo
        tmp = New cTmpRepo
        tmp.Connect(g_newConnState, "", "")
        Dim er As cExpressionWrapper = New ESCore.cExpressionWrapper
        Dim devName As String = ""
        Dim mode As String = ""
        Call er.GetSysVar(devName, mode)
        tmp.RefreshIndexSpec(Me.m_sRtId, mode, devName)
    End Sub
#End Region

#Region "多选"

    '多选复选框
    Private Sub chkMultiSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMultiSelect.CheckedChanged
        ' Mirrors the checkbox into the grid. Turning it on checks the current row, so the
        ' selection starts non-empty. Turning it off hands the toolbar state back to
        ' CheckTbrUpDown and CheckTbrDelete.
        Me.grdFld.ChkMultiSelect = Me.chkMultiSelect.Checked
        If Me.grdFld.ChkMultiSelect Then
            Me.grdFld.Checked(Me.grdFld.CurrentRowIndex) = True
        Else
            Call CheckTbrUpDown()
            Call CheckTbrDelete()
        End If

    End Sub
    '复制数据格式
    '把s复制到r
    Private Sub CopyDataFormat(ByVal r As Integer, ByVal s As Integer)
        Dim rf As ESRtField
        Dim sf As ESRtField
        Dim sName, rName As String
        ' Rows are tied to fields by the text in the OldName column. Despite the names, rf is the
        ' field of row s and sf is the field of row r, so the format flows from s to r.
        ' SaveDataFormat runs only when the two formats differ, and a failed save is raised as an
        ' error.
        sName = Me.grdFld.Text(s, CESEnum_Fld.OldName)
        rName = Me.grdFld.Text(r, CESEnum_Fld.OldName)
        rf = Me.m_oTab.Fields.Item(sName)
        sf = Me.m_oTab.Fields.Item(rName)
        If sf.DataFormat <> rf.DataFormat Then

            sf.DataFormat = rf.DataFormat

            If Not Me.m_oFldRepo.SaveDataFormat(sf) Then
                Err.Raise(Me.m_oFldRepo.ErrNumber, , Me.m_oFldRepo.ErrDescription)
            End If
        End If


    End Sub


    '多选，单元格内容改变
    Private Sub MultiCellChanged(ByVal r As Integer, ByVal c As Integer)
        Dim curV As Object
        Dim i As Integer
        If Not grdFld.ChkMultiSelect Then
            Return
        End If
        ' A column 0 edit only changes which rows are checked, so only the toolbar state needs
        ' refreshing.
        If c = 0 Then

            Call MultiMenuStatus()
            Return
        End If

        ' Only these ten columns are propagated; edits in any other column stay on their own row.
        If c <> CESEnum_Fld.DataType _
            AndAlso c <> CESEnum_Fld.DataFormat _
            AndAlso c <> CESEnum_Fld.NotNull _
            AndAlso c <> CESEnum_Fld.NoEdit _
            AndAlso c <> CESEnum_Fld.Pk _
            AndAlso c <> CESEnum_Fld.Hidden _
            AndAlso c <> CESEnum_Fld.IsFindFld _
            AndAlso c <> CESEnum_Fld.NoClear _
            AndAlso c <> CESEnum_Fld.IsMerge _
            AndAlso c <> CESEnum_Fld.Special _
            Then

            Return
        End If

        ' An edit made in an unchecked row is not copied to the checked rows.
        If Not grdFld.Checked(r) Then
            Return
        End If

        curV = Me.grdFld.Rows(r).Cells(c).Value
        ' Example: rows 1, 3 and 5 are checked and NotNull is set in row 3. Rows 1 and 5 then
        ' receive row 3's value unless their cell is read-only. Row r itself is also visited,
        ' where the value already matches.
        For i = 0 To grdFld.RowCount - 1
            If grdFld.Checked(i) Then
                '复制数据格式
                If c = CESEnum_Fld.DataFormat Then
                    ' DataFormat is copied on the field objects and saved through the repository,
                    ' not only in the grid cell.
                    CopyDataFormat(i, r)

                End If

                If Me.grdFld.Rows(i).Cells(c).Value <> curV AndAlso Not Me.grdFld.CellReadonly(i, c) Then
                    Me.grdFld.Rows(i).Cells(c).Value = curV
                End If
                If c = CESEnum_Fld.DataType Then
                    ' Calling the handlers for row i runs whatever they do for a direct edit of
                    ' that row, so each checked row gets the same follow-up processing.
                    Call grdFld_SelectedIndexChanged(i, c, curV, CType(curV, String))
                End If
                If c = CESEnum_Fld.Pk OrElse c = CESEnum_Fld.IsMerge Then
                    Call grdFld_CellContentClick(Me.grdFld, New System.Windows.Forms.DataGridViewCellEventArgs(c, i))
                End If
            End If
        Next

    End Sub


    '多选,上下移
    Private Sub MultiUpDown(ByVal isUp As Boolean)
        Dim r As Integer
        Dim rr As Integer
        If Not Me.grdFld.ChkMultiSelect Then
            Return
        End If

        ' Row 0 is never moved up and the last row is never moved down. A checked row whose
        ' neighbour in the direction of the move is also checked stays put at that step. Scanning
        ' in the direction of the move tests each row against its neighbour as it stands after the
        ' moves already made in this pass.
        If isUp Then
            '上移,从上到下
            For r = 1 To Me.grdFld.RowCount - 1
                If Me.grdFld.Checked(r) AndAlso Not Me.grdFld.Checked(r - 1) Then
                    Me.grdFld.UpRow(r)
                End If
            Next
        Else
            '下移,从下到上
            For rr = Me.grdFld.RowCount - 2 To 0 Step -1
                If Me.grdFld.Checked(rr) AndAlso Not Me.grdFld.Checked(rr + 1) Then
                    Me.grdFld.DownRow(rr)
                End If
            Next
        End If
        ' Refreshes the toolbar so the up and down buttons reflect the new positions.
        Call MultiMenuStatus()

    End Sub


    '多选模式下, 上下移动,删除状态
    Private Sub MultiMenuStatus()
        Dim u, d As Boolean
        Dim i As Integer
        ' Acts only on tab index 1, and only while multi-select is on.
        If Me.tabs.SelectedIndex <> 1 Then
            Return
        End If
        If Not Me.grdFld.ChkMultiSelect Then
            Return
        End If

        Me.tb.Items.Item("refInfo").Enabled = False '引用不支持多选
        Me.tb.Items.Item("link").Enabled = False
        Me.tb.Items.Item("prop").Enabled = False

        If Me.grdFld.CheckedRowsCount <= 0 Then
            Me.tb.Items.Item("up").Enabled = False
            Me.tb.Items.Item("down").Enabled = False
            Me.tb.Items.Item("delete").Enabled = False
            Return
        End If

        Me.tb.Items.Item("delete").Enabled = True '至少选了一个
        Dim firstRow As Integer

        '下移, 则检查下面有没有被选中的
        firstRow = -1
        ' Down is enabled when an unchecked row lies below the first checked row, and up when an
        ' unchecked row lies above the last checked row. Example with five rows and rows 0 and 1
        ' checked: the downward scan meets unchecked row 2, so down is on. The upward scan takes
        ' row 1 as the last checked row and finds only checked row 0 above it, so up is off.
        u = False '初始无
        d = False '初始无
        '下移状态
        For i = 0 To Me.grdFld.RowCount - 1
            If (firstRow) <> -1 AndAlso Not Me.grdFld.Checked(i) Then
                d = True
                Exit For
            End If
            If Me.grdFld.Checked(i) AndAlso firstRow = -1 Then
                firstRow = i
            End If
        Next
        '上移状态
        firstRow = -1
        For i = Me.grdFld.RowCount - 1 To 0 Step -1
            If firstRow <> -1 AndAlso Not Me.grdFld.Checked(i) Then
                u = True
                Exit For
            End If
            If Me.grdFld.Checked(i) AndAlso firstRow = -1 Then
                firstRow = i
            End If
        Next

        Me.tb.Items.Item("up").Enabled = u
        Me.tb.Items.Item("down").Enabled = d

    End Sub


    ''' <summary>
    ''' sav is a Static local, so the snapshot survives between calls on this form instance. With
    ''' multi-select off, nothing is saved or restored. isLoad False records every row's check and
    ''' returns. isLoad True writes the checks back only when the row count equals the snapshot
    ''' length; otherwise the current checks are left alone.
    ''' </summary>
    Public Sub KeepMultiSelect(Optional ByVal isLoad As Boolean = False)
        Static sav As New List(Of Boolean)
        Dim r As Integer
        '加载多选后的复选框
        '复选框状态必须光标选定下了才变化.
        If Me.grdFld.ChkMultiSelect Then
            '保存多选复选框状态
            If Not isLoad Then
                sav.Clear()
                For r = 0 To grdFld.RowCount - 1
                    sav.Add(Me.grdFld.Checked(r))
                Next

                Return
            End If

            If sav.Count <> Me.grdFld.RowCount Then
                Return
            End If
            For r = 0 To Me.grdFld.RowCount - 1
                Me.grdFld.Checked(r) = sav(r)
            Next
        End If

    End Sub


    '在指标的standard comument 块中.
    '把{fldid}展开并加上栏目名.

    Private Function MakeLink2UrlDesc(ByVal s As String) As String
        Dim i, j As Integer
        Dim sub1 As String
        Dim fld As ESRtField
        ' Each {n} whose n is a field id found by m_oTabs.FindFld is rewritten to {DtName.Name}.
        ' The braces are kept because the prefix runs through i and the suffix starts at j.
        ' Unknown ids are left unchanged. Example: "see {12}", with field 12 named F in table T,
        ' becomes "see {T.F}".
        If Not s.Contains("{") Then Return s
        i = s.IndexOf("{")
        Do While i >= 0
            j = s.IndexOf("}", i)
            sub1 = s.Substring(i, j - i + 1)
            sub1 = sub1.Substring(1, sub1.Length - 2)
            fld = Me.m_oTabs.FindFld(CType(sub1, Integer))

            If fld Is Nothing Then
                i = s.IndexOf("{", i + 1)
            Else
                s = s.Substring(0, i + 1) & String.Format("{0}.{1}", fld.DtName, fld.Name) & s.Substring(j)

                ' The search resumes just after the opening brace of the text just written, so the
                ' next placeholder is found in the updated string.
                i = s.IndexOf("{", i + 1)
            End If
        Loop
        Return s
    End Function

#End Region


    Private Structure FieldDependRelation
        Dim RtfId As Integer
        Dim DependField As Integer
    End Structure



End Class

End Namespace
