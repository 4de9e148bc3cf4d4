Imports Ocx11

Namespace FenvaVex
' The pages of frmDgn_Tables filled from its tables and read back: the table page, the field grid and the order choices.
Partial Friend Class frmDgn_Tables

    ''' <summary>The table page from t; all (a table newly chosen): its field, order and grouping pages too.</summary>
    Private Sub SetForm_TableInfo(ByVal t As ESRtTable, Optional ByVal all As Boolean = True)
        Dim monitor As Boolean = m_bMonitorChange
        m_bMonitorChange = False
        txtTableName.Text = t.Name
        chkCreated.Checked = t.Created
        cboSheetName.ItemData = t.SheetId
        cboStyle.ItemData = t.Style
        chkExtDown.Checked = t.ExtDownward
        chkExtDown.Enabled = Not (t.Style = CESEnum_TabStyle.EXTAB_STYLE_LISTCLASS OrElse t.Style = CESEnum_TabStyle.EXTAB_STYLE_LISTVALUE)
        chkExtRight.Checked = t.ExtRightward
        chkExtRight.Enabled = Not (t.Style = CESEnum_TabStyle.EXTAB_STYLE_LISTCLASS OrElse t.Style = CESEnum_TabStyle.EXTAB_STYLE_LINE)
        optHidden.Checked = t.Hidden
        optVisible.Checked = Not t.Hidden
        txtAlias.Text = t.Alias
        txtAlias.Enabled = Not t.Hidden
        frmRequired.Visible = t.Style <> CESEnum_TabStyle.EXTAB_STYLE_LISTCLASS
        chkRequired.Checked = t.Required
        If all Then
            SetForm_InitTabFlds(t)
            SetForm_InitTabOrd(t)
            SetForm_initTabGrp(t)
        End If
        m_bMonitorChange = monitor
    End Sub

    ''' <summary>The field grid from t's fields.</summary>
    Private Sub SetForm_InitTabFlds(ByVal t As ESRtTable)
        Dim monitor As Boolean = m_bMonitorChange
        m_bMonitorChange = False
        InitGrdFld(t)
        SetMergeDependDropDown()
        grdFld.RowCount = t.Fields.Count
        For i As Integer = 0 To t.Fields.Count - 1
            SetForm_TabFld1Row(i, t.Fields.Item(i))
        Next
        lblTabName.Text = GetCaptionOflblTabName_(t.Name)
        m_bMonitorChange = monitor
    End Sub

    ''' <summary>Row r of the field grid from field f, a value a column of CESEnum_Fld.</summary>
    Private Sub SetForm_TabFld1Row(ByVal r As Integer, ByVal f As ESRtField)
        Dim dd As ESDataDomain = FldDataType(m_oDDs, f)
        Dim link As String = ""
        For Each l As ESRtFldLink In f.FldLinks
            AppItemToList(If(l.LinkRtName <> "", l.LinkRtName, If(f.LinkType = Enum_LinkType.linkToUrl, MakeLink2UrlDesc(l.LinkToUrl), l.LinkToUrl)), link)
        Next
        Dim v() As Object = {f.IsPk, f.Name, f.DataRng, If(dd Is Nothing, Nothing, dd.Name), f.InnerType, f.NotNull, f.NoEdit, f.Hidden, f.IsFindFld, f.StdName,
            f.NoClear, f.IsMerge, If(f.MergeDependFld = 0, "", CStr(f.MergeDependFld)), f.Special, f.IsVirtual, link, f.Id, CInt(f.BaseType), f.Name, f.StdId,
            f.Alias, f.Prompt, f.InputFinger, GetDataFormatName(f.DataFormat)}
        For c As Integer = 1 To v.Length
            If v(c - 1) IsNot Nothing Then grdFld.Value(r, c) = v(c - 1)
        Next
        grdFld.CellReadonly(r, CESEnum_Fld.NotNull) = f.IsPk
        grdFld.CellReadonly(r, CESEnum_Fld.MergeDependFld) = Not f.IsMerge
    End Sub

    ''' <summary>The data type field f shows (of dds): its own (DdId), else the first of its inner type.</summary>
    Friend Shared Function FldDataType(ByVal dds As ESDataDomains, ByVal f As ESRtField) As ESDataDomain
        Return If(dds.ItemById(f.DdId), dds.GetByInnerType(f.InnerType))
    End Function

    ''' <summary>Gives field f the data type dd chosen (Nothing: f stays); a type other than the one f shows gives it its inner type, base type and length.</summary>
    Friend Shared Sub SetFldDataType(ByVal dds As ESDataDomains, ByVal f As ESRtField, ByVal dd As ESDataDomain)
        If dd Is Nothing Then Exit Sub
        If dd.InnerType <> f.InnerType OrElse dd IsNot FldDataType(dds, f) Then
            f.InnerType = dd.InnerType
            f.BaseType = dd.BaseType
            f.L = dd.DataLen
        End If
        f.DdId = dd.Id
    End Sub

    ''' <summary>The order choices' directions (ascending, descending), and the fields of m_oTab's record order (SysFldOrd) in m_arrOrdNo.</summary>
    Private Sub InitCbo_Ord()
        Dim types() As MyNoEditCbo = {_cboOrdType_1, _cboOrdType_2, _cboOrdType_3}
        For i As Integer = 0 To 2
            types(i).Items.Clear()
            types(i).Items.Add(New CboItem(LoadResString("R35960", "升序"), 0))
            types(i).Items.Add(New CboItem(LoadResString("R35961", "降序"), 1))
            types(i).SelectedIndex = 0
            m_arrOrdNo(i) = 0
            m_arrOrdType(i) = 0
        Next
        If m_oTab Is Nothing OrElse m_oTab.SysFldOrd = "" Then Exit Sub
        For Each s As String In m_oTab.SysFldOrd.Split(","c)
            Dim p() As String = s.Split(":"c)
            If p.Length < 3 Then Continue For
            Dim f As ESRtField = m_oTab.Fields.Item(p(2))
            If f IsNot Nothing Then m_arrOrdNo(CInt(p(0)) - 1) = f.Id
        Next
    End Sub

    ''' <summary>The order page again from m_oTab.</summary>
    Private Sub SetForm_TabOrdBy()
        SetForm_InitTabOrd(m_oTab)
    End Sub

    ''' <summary>Takes the field grid into m_oTab's fields (in the grid's order) and keeps them; False, with the reason shown, when a name is wrong or the save fails.</summary>
    Private Function SaveTab_Flds() As Boolean
        Dim flds As New ESRtFields
        Dim names As String = ""
        Dim sErr As String = ""
        Dim rowFlds As New List(Of ESRtField) ' each row's own field, as its OldName named it before any row is renamed
        grdFld.EndEdit()
        For i As Integer = 0 To grdFld.RowCount - 1 ' the names first: a refused save renames no field of m_oTab (the grid's OldName keys them)
            Dim name As String = ClearSpecChar(grdFld.Text(i, CESEnum_Fld.FldName))
            If name = "" Then sErr = ResourceControl.LoadResString("R35725") ' an empty name is refused, as the table page refuses one
            If sErr <> "" OrElse ItemExists(name, names) OrElse (name <> grdFld.Text(i, CESEnum_Fld.OldName) AndAlso Not Valid_ObjName(name, sErr)) Then
                grdFld.SelectedRow(i)
                EchoError(-1, If(sErr = "", ErrMsg(35724, name), sErr), Me.Text)
                Return False
            End If
            AppItemToList(name, names)
            rowFlds.Add(m_oTab.Fields.Item(grdFld.Text(i, CESEnum_Fld.OldName)))
        Next
        For i As Integer = 0 To grdFld.RowCount - 1
            Dim f As ESRtField = rowFlds(i)
            f.Name = ClearSpecChar(grdFld.Text(i, CESEnum_Fld.FldName))
            f.IsPk = grdFld.CheckedCell(i, CESEnum_Fld.Pk)
            f.DataRng = grdFld.Text(i, CESEnum_Fld.Rng)
            SetFldDataType(m_oDDs, f, m_oDDs.Item(grdFld.Text(i, CESEnum_Fld.DataType)))
            f.NotNull = grdFld.CheckedCell(i, CESEnum_Fld.NotNull) OrElse f.IsPk
            f.NoEdit = grdFld.CheckedCell(i, CESEnum_Fld.NoEdit)
            f.Hidden = grdFld.CheckedCell(i, CESEnum_Fld.Hidden)
            f.IsFindFld = grdFld.CheckedCell(i, CESEnum_Fld.IsFindFld)
            f.NoClear = grdFld.CheckedCell(i, CESEnum_Fld.NoClear)
            f.IsMerge = grdFld.CheckedCell(i, CESEnum_Fld.IsMerge)
            f.MergeDependFld = CInt(Val(grdFld.Value(i, CESEnum_Fld.MergeDependFld)))
            f.Special = grdFld.CheckedCell(i, CESEnum_Fld.Special)
            f.IsVirtual = grdFld.CheckedCell(i, CESEnum_Fld.IsVirtual)
            f.Alias = ClearSpecChar(grdFld.Text(i, CESEnum_Fld.AliasName))
            f.Prompt = grdFld.Text(i, CESEnum_Fld.Prompt)
            f.InputFinger = grdFld.CheckedCell(i, CESEnum_Fld.InputFinger)
            flds.Add(f)
        Next
        m_oTab.Fields = flds
        Dim saved As Boolean = CheckCanMergeDepend()
        If saved AndAlso Not m_oRepo.SaveFlds(m_oTab) Then
            EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
            saved = False
        End If
        If Not saved Then ' the fields take their names back: the grid's OldName keys them at the next save
            For i As Integer = 0 To grdFld.RowCount - 1
                rowFlds(i).Name = grdFld.Text(i, CESEnum_Fld.OldName)
            Next
            Return False
        End If
        Dim monitor As Boolean = m_bMonitorChange
        m_bMonitorChange = False
        For i As Integer = 0 To grdFld.RowCount - 1
            grdFld.Text(i, CESEnum_Fld.OldName) = grdFld.Text(i, CESEnum_Fld.FldName)
        Next
        Dim key As String = m_oState.NodKey ' the entry saved from (a field's own is removed by the rebuild: the tree's next one asks nothing) is chosen again
        ChangeOff()
        AddColToTree(m_oTab, True)
        ClickTvByKey(key)
        SetForm_InitTabOrd(m_oTab)
        SetForm_initTabGrp(m_oTab)
        m_bMonitorChange = monitor
        m_bTabRngChanged = True
        Return True
    End Function

    ''' <summary>The field grid's menu: a new computed or joined (attached) field of the table shown.</summary>
    Private Sub mnuAttch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAttchCompute.Click, mnuAttchJoin.Click
        EditAttch(sender Is mnuAttchJoin, Nothing)
    End Sub

    ''' <summary>The field grid's menu lists the table's attached fields, as saved, after its two items; one picked opens in its dialog.</summary>
    Private Sub mnuFldMenu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuFldMenu.Opening
        While mnuFldMenu.Items.Count > 2
            mnuFldMenu.Items.RemoveAt(2)
        End While
        Dim repo As New ESAttchFieldRepo
        repo.Connect(g_newConnState, "", "")
        If m_oTab Is Nothing OrElse Not repo.GetAll(m_oTab) OrElse m_oTab.AttchFields.Count = 0 Then Exit Sub
        mnuFldMenu.Items.Add(New ToolStripSeparator)
        For Each a As ESAttchField In m_oTab.AttchFields
            Dim f As ESAttchField = a
            mnuFldMenu.Items.Add(If(a.Name = "", "", a.Name & " = ") & a.AttchExpr, Nothing, Sub() EditAttch(f.AttchType = CESEnum_AttchFldType.Join, f))
        Next
    End Sub

    ''' <summary>Opens the joined (join) or computed field dialog on the table shown: a new field, or a (a joined one with its join's group).</summary>
    Private Sub EditAttch(ByVal join As Boolean, ByVal a As ESAttchField)
        If m_oTab Is Nothing Then Exit Sub
        Dim repo As New ESAttchFieldRepo
        repo.Connect(g_newConnState, "", "")
        If Not repo.GetAll(m_oTab) Then
            EchoError(repo.ErrNumber, repo.ErrDescription, Me.Text)
        ElseIf join Then
            Using f As New frmDgn_AttchFldJoin
                f.ShowAndReturn(m_oTab, a)
            End Using
        Else
            Using f As New frmDgn_AttchFldCompute
                f.ShowAndReturn(m_oTab, If(a Is Nothing, Nothing, m_oTab.AttchFields.Find(Function(x) x.Id = a.Id)))
            End Using
        End If
    End Sub

    ''' <summary>A double-click on a field opens its properties; on another node it shows that node's page (as a click does).</summary>
    Private Sub tv_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles tv.DoubleClick
        If m_oState.NodType = CESEnum_tvType.Fld AndAlso m_oTab IsNot Nothing Then
            Try
                FldProp(m_oState.ItemText, 0)
            Catch ex As Exception
                EchoError(ex)
            End Try
        End If
    End Sub
End Class
End Namespace
