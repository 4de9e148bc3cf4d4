' Lets the user define join-type attached fields on a runtime table: pick another database table,
' build equality conditions pairing its fields with fields of the current table, then check which
' of its fields to attach, each with an optional display name or a binding to an existing virtual
' field. ShowAndReturn stores the table and, when editing, the edited field's table name and join
' XML. Load then builds the grids, fills the table list, restores the join rows and marks the
' already attached fields. On OK the join rows are turned into a joins/join XML string. The
' checked rows become new ESAttchField objects, are checked for duplicate names and bindings, and
' replace the matching group through ESAttchFieldRepo. JoinCondChg repeats the marking step
' whenever a join cell is picked from a popup.
Imports ESBO11
Namespace FenvaVex
''' <summary>
''' 引用字段跟其他数据表字段的关联设置
''' </summary>
''' <remarks></remarks>
Public Class frmDgn_AttchFldJoin
    ''' <summary>
    ''' Column indexes of grdJoin; 1, 3 and 4 follow the order of the four AddCol calls in Init,
    ''' with 2 being the "=" column.
    ''' </summary>
    Private Enum Grd_Join
        JoinFldName = 1     '关联的表的字段名
        TabName = 3
        FldName = 4
    End Enum
    ''' <summary>
    ''' Column indexes of grdFld; SetRow in cboDatatables_SelectedIndexChanged passes the check
    ''' state first, so the first added column is index 1.
    ''' </summary>
    Private Enum Grd_Fld
        FldName = 1         '被关联的表的字段名
        Name = 2            '显示名
        Bind = 3            '绑定的字段
    End Enum
    Private m_oTab As ESRtTable                             '引用字段所属的表
    Private m_oFld As ESAttchField                          '引用字段
    ''' <summary>
    ''' Tables offered in cboDatatables, reloaded by GetTables and searched by id when the selection
    ''' changes.
    ''' </summary>
    Private m_oTabs As ESDBTables
    ''' <summary>
    ''' Set in GetTables and again on each selection change, where its Fields are replaced by a
    ''' fresh load from the repository.
    ''' </summary>
    Private m_oJoinTab As ESDBTable                         '关联的表
    ''' <summary>
    ''' Joined table name of the edited field; stays Nothing when adding, so GetTables preselects
    ''' nothing and grdFld_popup compares against Nothing.
    ''' </summary>
    Private m_sDt As String
    ''' <summary>
    ''' Join XML of the edited field; cmdOk_Click overwrites it before its checks, so after a failed
    ''' check it holds the new XML.
    ''' </summary>
    Private m_sJoin As String
    ''' <summary>
    ''' Stores the inputs before ShowDialog because Load and Init read them; saving happens inside
    ''' cmdOk_Click, so the caller only receives the DialogResult. A Nothing rtFld means a new group
    ''' is being added.
    ''' </summary>
    Public Shadows Function ShowAndReturn(ByVal rtTable As ESRtTable, _
                                          Optional ByVal rtFld As ESAttchField = Nothing) As DialogResult
        m_oTab = rtTable
        m_oFld = rtFld
        If Not rtFld Is Nothing Then
            m_sDt = rtFld.Dt
            m_sJoin = rtFld.JoinCond
        End If
        Dim Ret As DialogResult = MyBase.ShowDialog
        If Ret = Windows.Forms.DialogResult.OK Then
        End If
        Return Ret
    End Function

    Private Sub frmDgn_AttchFldJoin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Init()
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub
    ''' <summary>
    ''' Columns must exist before GetTables, because the selection it sets leads to grdFld being
    ''' filled. The marking loop below also needs those rows and m_oJoinTab.
    ''' </summary>
    Private Sub Init()
        With grdJoin
            .AddCol(LoadResString("R87213", "引用表字段"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.ReadOnly)
            .AddCol("=", 30)
            .AddCol(LoadResString("R87214", "本模板表名"), 150)
            .AddCol(LoadResString("R87215", "本模板字段名"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.ReadOnly)
            .MultiSelect = True
            ' A new dialog starts with one empty join row whose right-hand table is the current
            ' table.
            .RowCount = 1
            .SetRow(0, "", "=", m_oTab.Name, "")
        End With
        With grdFld
            .AddCol(LoadResString("R87216", "字段名"), 150)
            .AddCol(LoadResString("R87217", "显示名"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.Dropdown_Grid)
            .AddCol(LoadResString("R87220", "绑定到已有字段"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.ReadOnly)
        End With
        uo_Search.Grid = grdFld
        uo_Search.Reset()
        GetTables()
        ' Each join element's left "Table.Field" gives the field part; right gives table and
        ' field. Example: left="Orders.CustId" right="Cust.Id" becomes the row CustId, =, Cust,
        ' Id. RowCount is replaced, so the default row is overwritten.
        If Not String.IsNullOrEmpty(m_sJoin) Then
            Dim oXml As New Xml.XmlDocument
            oXml.LoadXml(m_sJoin)
            grdJoin.RowCount = oXml.DocumentElement.ChildNodes.Count
            Dim aIndex As Integer = 0
            For Each ele As Xml.XmlElement In oXml.DocumentElement.ChildNodes
                grdJoin.SetRow(aIndex, ele.GetAttribute("left").Split(New Char() {"."c})(1), _
                               "=", _
                               ele.GetAttribute("right").Split(New Char() {"."c})(0), _
                               ele.GetAttribute("right").Split(New Char() {"."c})(1))
                aIndex += 1
            Next
        End If
        ' Becomes True when at least one attached field of the edited group carries a bind id; it
        ' then turns on chkFldBind at the end.
        Dim bAllBind As Boolean = False         '编辑时，全部被字段绑定
        ''以下设置表的已创建字段及未创建字段
        If Not m_oFld Is Nothing Then           '编辑时
            ' The edited group is every attached field with the same Dt and JoinCond as m_oFld;
            ' each is matched to a grdFld row by comparing "JoinTable.Field" with its AttchExpr.
            For Each att As ESAttchField In m_oTab.AttchFields
                If att.Dt = m_oFld.Dt AndAlso att.JoinCond = m_oFld.JoinCond Then
                    Dim sAttExpr As String
                    For iRow As Integer = 0 To grdFld.RowCount - 1
                        sAttExpr = m_oJoinTab.Name & "." & grdFld.Text(iRow, Grd_Fld.FldName)
                        If sAttExpr = att.AttchExpr Then
                            grdFld.Checked(iRow) = True
                            ' A name equal to the source field name is left blank, and cmdOk_Click
                            ' falls back to the field name for blanks, so saving again keeps the
                            ' same name.
                            If att.Name <> grdFld.Text(iRow, Grd_Fld.FldName) AndAlso att.BindRtfId = 0 Then
                                grdFld.Text(iRow, Grd_Fld.Name) = att.Name
                            End If
                            ' A bound field locks its Name cell and shows, in the Bind column, the
                            ' name of the current-table field with that id.
                            If att.BindRtfId = 0 Then
                                Exit For
                            End If
                            bAllBind = True
                            grdFld.CellReadonly(iRow, Grd_Fld.Name) = True
                            Dim sFldName = m_oTab.Fields.ItemById(att.BindRtfId).Name
                            grdFld.Text(iRow, Grd_Fld.Bind) = sFldName
                            Exit For
                        End If
                    Next
                End If
            Next
        End If


        chkFldBind.Checked = bAllBind
    End Sub
    ''' <summary>
    ''' Rebuilds the combo from SimpleQry; the item whose name equals m_sDt is selected and cached
    ''' in m_oJoinTab. On an empty list or no match, no index is set and m_oJoinTab keeps its old
    ''' value.
    ''' </summary>
    Private Sub GetTables()
        cboDatatables.Clear()
        m_oTabs = SimpleQry.GetTablesForDesigner(g_newConnState.loginInfo.userId, True, False, False)
        If m_oTabs.Count = 0 Then Exit Sub
        Dim IndexToSelect As Integer = -1
        For i As Integer = 0 To m_oTabs.Count - 1
            cboDatatables.AddItem(m_oTabs.Item(i).Id, m_oTabs.Item(i).Name, True)
            If m_sDt = m_oTabs.Item(i).Name Then   '如果当前有选择表，将被选择
                IndexToSelect = i
                m_oJoinTab = m_oTabs.Item(i)        '存储下关联的表，避免重新加载
            End If
        Next
        If Not IndexToSelect = -1 Then
            cboDatatables.SelectedIndex = IndexToSelect
        End If
    End Sub
    ''' <summary>
    ''' The id in sTblId after SelectTable is looked up. If the chooser reloaded, or the id is not
    ''' yet in m_oTabs, GetTables runs again so the combo contains it before ItemData selects it.
    ''' </summary>
    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            Dim sTblId As String = cboDatatables.ItemData
            If sTblId Is Nothing Then sTblId = ""
            Dim bReloaded As Boolean = False
            Dim bOk As Boolean = CMControl.SelectTable(sTblId, False, False, False, bReloaded, "", False, "")
            If bReloaded Then GetTables()
            If bOk Then
                Dim oTab As ESDBTable = m_oTabs.FindId(sTblId)
                If Not bReloaded AndAlso oTab Is Nothing Then GetTables()
                cboDatatables.ItemData = sTblId
            End If
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' Added rows default the right-hand table to the current table, like the first row in Init.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            grdJoin.Rows.Add()
            grdJoin.SetRow(grdJoin.RowCount - 1, "", "=", m_oTab.Name, "")
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' Checked rows are removed from the bottom up so lower indexes stay valid while rows go; with
    ''' nothing checked, only the current row goes, and -1 means no current row.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            Dim aIndex As Integer
            If grdJoin.CheckedRowsCount > 0 Then
                For aIndex = grdJoin.Rows.Count - 1 To 0 Step -1
                    If grdJoin.Checked(aIndex) Then
                        grdJoin.Rows.RemoveAt(aIndex)
                    End If
                Next
            Else
                Dim iRow = grdJoin.CurrentRowIndex
                If iRow >= 0 Then
                    grdJoin.Rows.RemoveAt(iRow)
                End If
            End If
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' Runs Valid, builds the join XML, turns checked grdFld rows into new attached fields, runs
    ''' the duplicate checks, then saves. It closes with OK only after UpdateFlds succeeds; any
    ''' message leaves the dialog open.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            If Not Valid() Then Exit Sub
            '组成joinCond
            Dim oDoc As New Xml.XmlDocument
            Dim eleRs As Xml.XmlElement, eleRsItem As Xml.XmlElement
            eleRs = oDoc.CreateElement("joins")
            For i = 0 To grdJoin.RowCount - 1
                eleRsItem = oDoc.CreateElement("join")
                eleRsItem.SetAttribute("left", m_oJoinTab.Name & "." & grdJoin.Text(i, Grd_Join.JoinFldName))  '关联的表的字段
                eleRsItem.SetAttribute("op", "=")
                eleRsItem.SetAttribute("right", grdJoin.Text(i, Grd_Join.TabName) & "." & grdJoin.Text(i, Grd_Join.FldName))
                eleRs.AppendChild(eleRsItem)
            Next
            ' The string must equal JoinCondChg's output byte for byte, since groups are found by
            ' exact JoinCond equality.
            m_sJoin = eleRs.OuterXml()
            '要添加的字段
            Dim attchToadd As New List(Of ESAttchField)
            Dim iFldId As Integer
            For i = 0 To grdFld.RowCount - 1
                If grdFld.Checked(i) Then
                    iFldId = 0
                    ' Bindings count only while chkFldBind is checked; the Bind text is looked up
                    ' by name among the current table's fields to get its id, otherwise the id
                    ' stays 0.
                    If chkFldBind.Checked Then
                        Dim sBind As String = grdFld.Text(i, Grd_Fld.Bind)
                        If Not String.IsNullOrEmpty(sBind) Then
                            iFldId = m_oTab.Fields.Item(grdFld.Text(i, Grd_Fld.Bind)).Id
                        End If
                    End If
                    ' No is the count of fields plus attached fields plus the grid row index, not
                    ' a running count of checked rows. Example: 10 fields, 3 attached, checked
                    ' rows 0 and 4 give 13 and 17.
                    Dim sName As String = ""
                    ' Only unbound entries get a name: the trimmed Name cell, or the source field
                    ' name when blank; bound entries keep an empty name.
                    If iFldId = 0 Then
                        sName = grdFld.Text(i, Grd_Fld.Name).Trim
                        If String.IsNullOrEmpty(sName) Then
                            sName = grdFld.Text(i, Grd_Fld.FldName)
                        End If
                    End If
                    '名称及字段名
                    attchToadd.Add(New ESAttchField With { _
                                   .RtId = m_oTab.RtId, _
                                   .AttchType = CESEnum_AttchFldType.Join, _
                                   .RttId = m_oTab.Id, _
                                   .Dt = m_oJoinTab.Name, _
                                   .JoinCond = m_sJoin, _
                                   .Name = sName, _
                                   .BindRtfId = iFldId, _
                                   .AttchExpr = m_oJoinTab.Name & "." & grdFld.Text(i, Grd_Fld.FldName), _
                                   .No = (m_oTab.Fields.Count + m_oTab.AttchFields.Count) + i _
                                   })
                End If
            Next
            '已有字段
            Dim oAttchs As New List(Of ESAttchField)
            ' oAttchs collects the group the new list replaces; oNames collects names of every
            ' other attached field for the clash check below.
            Dim oNames As New List(Of String)
            For Each o As ESAttchField In m_oTab.AttchFields
                ' When editing, the group is found by the original Dt and JoinCond, so it is
                ' replaced even if the join rows changed. When adding, it is found by the chosen
                ' table and the new XML, so an existing identical group is replaced.
                If Not m_oFld Is Nothing Then
                    If o.AttchType = CESEnum_AttchFldType.Join AndAlso o.Dt = m_oFld.Dt _
                    AndAlso o.JoinCond = m_oFld.JoinCond Then
                        oAttchs.Add(o)
                    Else
                        oNames.Add(o.Name)
                    End If
                Else
                    If o.AttchType = CESEnum_AttchFldType.Join AndAlso o.Dt = m_oJoinTab.Name _
                    AndAlso o.JoinCond = m_sJoin Then
                        oAttchs.Add(o)
                    Else
                        oNames.Add(o.Name)
                    End If
                End If
            Next
            For Each it In attchToadd
                ' it is always counted once against itself, so a count above 1 means a real
                ' duplicate, as is a bind id held by an attached field outside the group. Only bound
                ' entries are compared here.
                If it.BindRtfId <> 0 AndAlso (attchToadd.Where(Function(t) t.BindRtfId = it.BindRtfId).Count > 1 OrElse m_oTab.AttchFields.Any(Function(o) Not oAttchs.Contains(o) AndAlso o.BindRtfId = it.BindRtfId)) Then
                    EchoMsg(ErrorControl.GetErrMsg(LoadResString("R87221", "字段 @ 绑定重复，请重新选择。"), m_oTab.Fields.ItemById(it.BindRtfId).Name))
                    Exit Sub
                End If
                ' The lambda tests it.BindRtfId, so for a bound entry the count is 0. Example: two
                ' unbound rows both named Amt give 2 and stop the save.
                If attchToadd.Where(Function(t) it.BindRtfId = 0 AndAlso t.Name = it.Name).Count > 1 Then
                    EchoMsg(ErrorControl.GetErrMsg(LoadResString("R87218", "字段名 @ 重复，请重新输入名称。"), it.Name))
                    Exit Sub
                End If
                ' An unbound name may not match a field or alias of the current table, nor an
                ' attached field outside the group; names inside the group are free because that
                ' group is replaced.
                If it.BindRtfId = 0 Then
                    If Not m_oTab.Fields.FindByNameOrAlias(it.Name) Is Nothing OrElse _
                        oNames.Contains(it.Name) Then
                        EchoMsg(ErrorControl.GetErrMsg(LoadResString("R25673", "字段名 @ 在数据表 @ 上已定义成其他字段或者别名，请重新输入名称。"), it.Name, m_oTab.Name))
                        Exit Sub
                    End If
                End If
            Next

            ' UpdateFlds receives the old group and the new list together; on failure the
            ' repository error is shown and nothing else runs. GetAll is called with m_oTab only
            ' after a successful update.
            Dim oRepo As New ESAttchFieldRepo
            oRepo.Connect(g_newConnState, "", "")
            If Not oRepo.UpdateFlds(oAttchs, attchToadd) Then
                EchoError(oRepo, 0)
                Exit Sub
            End If
            oRepo.GetAll(m_oTab)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub
    ''' <summary>
    ''' Stops at the first failure with a message. Literal columns 1 and 4 are the join field and
    ''' the current-table field, and both must be filled in every join row; an empty join grid also
    ''' fails. Display names are cleaned by PureString and written back before Valid_ObjName checks
    ''' them, and the failing cell gets focus.
    ''' </summary>
    Private Function Valid()
        Dim bValid As Boolean = True
        Dim iRow, iFldRow As Integer
        bValid = Not cboDatatables.ItemData Is Nothing
        If Not bValid Then
            EchoMsg(LoadResString("R87210", "请选择数据表"))
            Return False
        End If

        bValid = grdJoin.RowCount <> 0
        If bValid Then
            For iRow = 0 To grdJoin.RowCount - 1
                If grdJoin.Text(iRow, 1) = "" OrElse grdJoin.Text(iRow, 4) = "" Then
                    bValid = False
                End If
            Next
        End If
        If Not bValid Then
            EchoMsg(LoadResString("R87211", "请设置关联关系"))
            Return False
        End If
        bValid = grdFld.CheckedRowsCount > 0
        If Not bValid Then
            EchoMsg(LoadResString("R87212", "请选择字段"))
            Return False
        End If
        For iFldRow = 0 To grdFld.RowCount - 1
            If grdFld.Checked(iFldRow) Then
                Dim sName As String = grdFld.Text(iFldRow, Grd_Fld.Name).Trim
                If Not String.IsNullOrEmpty(sName) Then
                    sName = PureString(sName, "")
                    grdFld.Text(iFldRow, Grd_Fld.Name) = sName
                    Dim sTag As String = ""
                    If Not Valid_ObjName(sName, sTag) Then
                        grdFld.CurrentCell = grdFld.Rows(iFldRow).Cells(Grd_Fld.Name)
                        grdFld.Focus()
                        Return False
                    End If
                End If
            End If
        Next
        Return True
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the full field list of the chosen table into the cached table object, then rebuilds
    ''' grdFld unchecked, dropping earlier checks, names and bindings. Join cells naming fields the
    ''' new table lacks are cleared. An id FindId cannot resolve leaves grdFld as it was.
    ''' </summary>
    Private Sub cboDatatables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatatables.SelectedIndexChanged
        Try
            Dim sText As String = cboDatatables.ItemData           '所选的表ID
            m_oJoinTab = m_oTabs.FindId(sText)

            If Not m_oJoinTab Is Nothing Then   '存在表的已有字段
                Dim oRepo As New ESDBTableRepo
                oRepo.Connect(g_newConnState, "", "")
                Dim oTab As ESDBTable = oRepo.GetOne(m_oJoinTab.Id, True, False, False)
                m_oJoinTab.Fields = oTab.Fields

                Dim oFields As New List(Of String)
                grdFld.Rows.Clear()
                If m_oJoinTab.Fields.Count > 0 Then
                    For Each fld As ESDBField In m_oJoinTab.Fields
                        oFields.Add(fld.Name)
                        grdFld.Rows.Add()
                        grdFld.SetRow(grdFld.RowCount - 1, False, fld.Name, "")
                    Next
                End If
                For i = 0 To grdJoin.RowCount - 1
                    If Not oFields.Contains(grdJoin.Text(i, 1)) Then
                        grdJoin.Text(i, 1) = ""
                    End If
                Next
            End If
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' Clears only the clicked cell; no re-marking follows.
    ''' </summary>
    Private Sub grdJoin_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdJoin.popClear
        Try
            grdJoin.Text(rowIndex, columnIndex) = ""
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a one-column DataTable of candidate names: join-table fields for the left column,
    ''' current-table fields for the right. The OK handler copies the picked value into the current
    ''' row and calls JoinCondChg to re-mark fields that match the changed condition.
    ''' </summary>
    Private Sub grdJoin_popup(sender As Object, e As Ocx11.BtnPopupEventArgs) Handles grdJoin.popup
        Try
            Dim oTab As New DataTable           '用于选择已创建字段的grd
            If e.ColumnIndex = Grd_Join.JoinFldName Then '选择引用的表的字段
                If m_oJoinTab Is Nothing Then
                    EchoMsg(LoadResString("R87210", "请选择数据表"))
                    Exit Sub
                End If
                oTab.Columns.Add(LoadResString("R87213", "引用表字段"))
                For Each fld As ESDBField In m_oJoinTab.Fields
                    oTab.Rows.Add(fld.Name)
                Next
            ElseIf e.ColumnIndex = Grd_Join.FldName Then '关联到本表的字段
                oTab.Columns.Add(LoadResString("R87215", "本模板字段名"))
                For Each fld As ESRtField In m_oTab.Fields
                    oTab.Rows.Add(fld.Name)
                Next
            End If
            Dim frm As New frmPub_SearchGrid
            AddHandler frm.OkHandler, Sub(grd)
                                          Dim aRow As Integer = grdJoin.CurrentRowIndex
                                          grdJoin.Text(aRow, e.ColumnIndex) = grd.Text(grd.CurrentRowIndex, 1)
                                          JoinCondChg()
                                      End Sub
            frm.SetHeader(LoadResString("R32600", "选择字段"))
            frm.ShowAndReturn(oTab, "", False)
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the Bind column at width 150 or hides it at 0; the guard skips the call while grdFld
    ''' has no columns.
    ''' </summary>
    Private Sub chkFldBind_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFldBind.CheckedChanged
        Try
            If grdFld.Columns.Count = 0 Then Exit Sub
            grdFld.SetColumnWidth(Grd_Fld.Bind, IIf(chkFldBind.Checked, 150, 0))
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' Unlocks the Name cell so that clearing a binding lets the user type a name again; this
    ''' happens whichever column is cleared.
    ''' </summary>
    Private Sub grdFld_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdFld.popClear
        Try
            grdFld.Text(rowIndex, columnIndex) = ""
            grdFld.CellReadonly(rowIndex, Grd_Fld.Name) = False
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' Candidates are virtual fields of the current table not already bound by another group.
    ''' Picking one checks the row and empties and locks its Name cell, matching the empty name that
    ''' cmdOk_Click gives bound entries.
    ''' </summary>
    Private Sub grdFld_popup(sender As Object, e As Ocx11.BtnPopupEventArgs) Handles grdFld.popup
        Try
            Dim oTab As New DataTable

            oTab.Columns.Add(LoadResString("R87222", "未创建字段"))
            Dim oAttched = (From it In m_oJoinTab.Fields Select m_oJoinTab.Name & "." & it.Name).ToList
            ' Bind ids held by attached fields outside the group being edited are left out. Fields
            ' bound within that group stay in the list so they can be rebound.
            Dim oAttchedFlds = (From it In m_oTab.AttchFields Where Not (it.AttchType = CESEnum_AttchFldType.Join AndAlso it.Dt = m_sDt AndAlso it.JoinCond = m_sJoin) And it.BindRtfId <> 0 Select it.BindRtfId).ToList
            For Each fld As ESRtField In m_oTab.Fields
                If fld.IsVirtual Then
                    If Not oAttchedFlds.Contains(fld.Id) Then
                        oTab.Rows.Add(fld.Name)
                    End If
                End If
            Next

            Dim frm As New frmPub_SearchGrid
            AddHandler frm.OkHandler, Sub(grd)
                                          Dim aRow As Integer = grdFld.CurrentRowIndex
                                          grdFld.Text(aRow, e.ColumnIndex) = grd.Text(grd.CurrentRowIndex, 1)
                                          If Not grdFld.Checked(aRow) Then
                                              grdFld.Checked(aRow) = True
                                          End If
                                          grdFld.Text(aRow, Grd_Fld.Name) = ""
                                          grdFld.CellReadonly(aRow, Grd_Fld.Name) = True
                                      End Sub
            frm.SetHeader(LoadResString("R32600", "选择字段"))
            frm.ShowAndReturn(oTab, "", False)
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub


    ''' <summary>
    ''' Builds the join XML exactly as cmdOk_Click does and marks rows of any existing group with
    ''' the same table and condition. Unlike Init, it copies names of bound fields too and does not
    ''' lock Name cells. It never unchecks rows; it only turns chkFldBind on when a bound field is
    ''' found.
    ''' </summary>
    Private Sub JoinCondChg()
        Dim bSelBind As Boolean = False         '选择了字段绑定
        If m_oJoinTab Is Nothing Then Exit Sub
        '关联关系已改变，设置字段信息

        Dim oDoc As New Xml.XmlDocument
        Dim eleRs As Xml.XmlElement, eleRsItem As Xml.XmlElement
        eleRs = oDoc.CreateElement("joins")
        For i = 0 To grdJoin.RowCount - 1
            eleRsItem = oDoc.CreateElement("join")
            eleRsItem.SetAttribute("left", m_oJoinTab.Name & "." & grdJoin.Text(i, Grd_Join.JoinFldName))  '关联的表的字段
            eleRsItem.SetAttribute("op", "=")
            eleRsItem.SetAttribute("right", grdJoin.Text(i, Grd_Join.TabName) & "." & grdJoin.Text(i, Grd_Join.FldName))
            eleRs.AppendChild(eleRsItem)
        Next
        Dim sJoin As String = eleRs.OuterXml()

        ' The group is found by the join table's current name and the XML just built, so only a
        ' condition identical to a stored one marks anything.
        Dim sDt As String = m_oJoinTab.Name
        For Each att As ESAttchField In m_oTab.AttchFields
            If att.Dt = sDt AndAlso att.JoinCond = sJoin Then
                Dim sAttExpr As String
                For iRow As Integer = 0 To grdFld.RowCount - 1
                    sAttExpr = m_oJoinTab.Name & "." & grdFld.Text(iRow, Grd_Fld.FldName)
                    If sAttExpr = att.AttchExpr Then
                        grdFld.Checked(iRow) = True
                        If att.Name <> grdFld.Text(iRow, Grd_Fld.FldName) Then
                            grdFld.Text(iRow, Grd_Fld.Name) = att.Name
                        End If
                        If att.BindRtfId = 0 Then
                            Exit For
                        End If
                        bSelBind = True
                        Dim sFldName = m_oTab.Fields.ItemById(att.BindRtfId).Name
                        grdFld.Text(iRow, Grd_Fld.Bind) = sFldName
                        Exit For
                    End If
                Next
            End If
        Next
        If bSelBind AndAlso Not chkFldBind.Checked Then
            chkFldBind.Checked = True
        End If
    End Sub

End Class
End Namespace
