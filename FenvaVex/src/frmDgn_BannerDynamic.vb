' Runs a modal dialog that edits one banner's dynamic settings: whether it is dynamic, its data
' standard, its layout and a filter field for each linked template or custom query. ShowAndReturn
' stores the banner id, and the Load handler then runs Init, which fills the controls and the
' filter grid from the repositories. Init also caches the object list in m_oObjs; GetFlds depends
' on it for the field picker and for name matching. btnOk reloads the banner, copies the control
' and grid values into it and saves it, and the dialog returns OK only when that save succeeds.
Imports ESBO11
Imports CLDBCommon
Imports MetroFramework

Namespace FenvaVex
Public Class frmDgn_BannerDynamic

    ''' <summary>
    ''' Id of the banner being edited; it must be set before the form loads, because Init and
    ''' btnOk_Click both fetch the banner by it.
    ''' </summary>
    Private m_iBannerId As Integer
    ''' <summary>
    ''' Selected data standard id; 0 means none is chosen, and Valid rejects that while the dynamic
    ''' option is checked.
    ''' </summary>
    Private m_iStdId As Integer
    ''' <summary>
    ''' Objects loaded for view in Init; each grid row's object id is resolved against this list.
    ''' </summary>
    Private m_oObjs As cBOs

    ''' <summary>
    ''' The result is OK only when btnOk_Click saves successfully; Cancel, a closed window or a
    ''' missing banner give the default result.
    ''' </summary>
    Public Function ShowAndReturn(ByVal id As Integer) As DialogResult
        m_iBannerId = id
        ShowAndReturn = ShowDialog()
    End Function

    Private Sub frmDgn_BannerDynamic_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Init()
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub Init()

        Dim oRepo As cBORepo
        oRepo = New cBORepo
        oRepo.Connect(g_newConnState, "", "")
        ' The object list must load first, because the loop that fills the grid looks up each
        ' banner item's object in it.
        m_oObjs = oRepo.GetAll(New CESType_FilterObj() With {.OpType = enumOpType.enumOpTypeView})
        ' On failure the dialog closes, as it does for a missing banner.
        If m_oObjs Is Nothing Then
            EchoError(oRepo.ErrNumber, oRepo.ErrDescription, "", True, 0)
            Close()
            Return
        End If

        Dim oBanner As cESBanner
        Dim oRp As cESBannerRepo
        oRp = New cESBannerRepo
        oRp.Connect(g_newConnState, "", "")
        oBanner = oRp.GetOne(m_iBannerId)
        ' An unknown banner id closes the dialog silently, with no message.
        If oBanner Is Nothing Then
            Close()
            Return
        End If


        If oBanner.StdId <> 0 Then
            Dim oStdRepo As ESFillStdRepo
            Dim oStds As ESFillStds
            oStdRepo = New ESFillStdRepo
            oStdRepo.Connect(g_newConnState, "", "")
            oStds = oStdRepo.GetAll(New CESType_FilterDropdown With {.Id = oBanner.StdId})
            ' The name and id are set only when exactly one standard matches; otherwise m_iStdId
            ' stays 0 and the user must pick one again before saving a dynamic banner.
            If oStds.Count = 1 Then
                txtStd.Text = oStds.Item(0).Name
                m_iStdId = oBanner.StdId
            End If
        End If

        txtName.Text = oBanner.BannerName
        chkEnable.Checked = oBanner.IsDynamic
        ' Any other stored layout value leaves both radio buttons unchecked.
        rboFlat.Checked = oBanner.Layout = CESEnum_DynamicLayout.BannerDynamicFlat
        rboCompact.Checked = oBanner.Layout = CESEnum_DynamicLayout.BannerDynamicCompact

        ' The first and last columns have width 0 and hold the object id and the field id. Later
        ' code reads them by Text index 1 and 5, with the field name at index 4, in the same order
        ' the values are passed to SetRow.
        With grdFilters
            .ClearCols()
            .AddCol("Id", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_GridColEditNone, Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_GridColDataString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(LoadResString("R45420", "模块名"), 160, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_GridColEditNone, Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_GridColDataString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(LoadResString("R45418", "类别"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_GridColEditNone, Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_GridColDataString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(LoadResString("R45437", "绑定字段"), 300, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_GridColEditBtn, Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_GridColDataString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol("FldId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_GridColEditNone, Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_GridColDataString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
        End With

        grdFilters.RowCount = 0
        For i As Integer = 0 To oBanner.Items.Count - 1 Step 1
            With oBanner.Items.Item(i)
                Dim o As cBO
                o = m_oObjs.ItemById(.ObjId)
                ' Items whose object is not in m_oObjs get no row, so their filter fields cannot
                ' be edited here and btnOk_Click leaves them unchanged.
                If o Is Nothing Then Continue For
                ' Only templates and custom queries get a filter row, since GetFlds can list
                ' fields only for these two object types.
                If o.ObjType = CESEnum_objType.enumMode OrElse o.ObjType = CESEnum_objType.enumQry Then
                    Dim strType As String
                    strType = IIf(o.ObjType = CESEnum_objType.enumMode, LoadResString("R45414", "模板"), LoadResString("R45415", "自定义查询"))
                    grdFilters.RowCount += 1
                    grdFilters.SetRow(grdFilters.RowCount - 1, .ObjId, .ObjName, strType, .FilterFldName, .FilterFldId)
                End If
            End With
        Next
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        Try
            Dim id, iType As Integer
            Dim strName As String
            Dim strTypes As String
            Dim strAppend As String
            id = m_iStdId
            strName = txtStd.Text
            strTypes = ""
            strAppend = ""
            ' Builds a comma-separated list of the three standard types that may be chosen; the
            ' current id and name are passed so the picker can start from the present choice.
            AppItemToList(CESEnum_DataStdType.CESEnum_DataStdWork, strTypes, ",", False)
            AppItemToList(CESEnum_DataStdType.CESEnum_DataStdPerson, strTypes, ",", False)
            AppItemToList(CESEnum_DataStdType.CESEnum_DataStdPeople, strTypes, ",", False)
            ' The id and name are replaced only when the picker reports a selection; a cancel
            ' keeps the previous standard.
            If SelectStds(id, strName, iType, strTypes, strAppend, Nothing) Then
                m_iStdId = id
                txtStd.Text = strName
            End If
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Function Valid() As Boolean
        If chkEnable.Checked AndAlso m_iStdId = 0 Then
            EchoMsg(LoadResString("R45447", "请选择动态生成栏目的数据规范"))
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The banner is fetched again rather than reused from Init, so only the dynamic flag,
    ''' standard, layout and item filter fields are overwritten before Update.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            If Not Valid() Then Return
            Dim oBanner As cESBanner
            Dim oRp As cESBannerRepo
            oRp = New cESBannerRepo
            oRp.Connect(g_newConnState, "", "")
            oBanner = oRp.GetOne(m_iBannerId)
            oBanner.IsDynamic = chkEnable.Checked
            oBanner.StdId = m_iStdId
            ' The layout defaults to compact whenever flat is not checked, even if neither button
            ' was checked on load.
            oBanner.Layout = IIf(rboFlat.Checked, CESEnum_DynamicLayout.BannerDynamicFlat, CESEnum_DynamicLayout.BannerDynamicCompact)

            For i As Integer = 0 To grdFilters.Rows.Count - 1 Step 1
                Dim objId As Integer
                objId = grdFilters.Text(i, 1)
                Dim oP As cESBannerItem
                ' Rows are matched back to banner items by the key "O_" joined to the object id,
                ' for example "O_42"; a row whose item has disappeared is skipped.
                oP = oBanner.Items.Item("O_" & objId)
                If oP Is Nothing Then Continue For
                oP.FilterFldId = grdFilters.Text(i, 5)
                oP.FilterFldName = grdFilters.Text(i, 4)
            Next
            ' If saving fails, the error is shown and the dialog stays open, so the user can retry
            ' or cancel.
            If Not oRp.Update(oBanner) Then
                EchoError(oRp.ErrNumber, oRp.ErrDescription, "", True, 0)
                Return
            End If
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Try
            Close()
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub rboFlat_CheckedChanged(sender As Object, e As EventArgs) Handles rboFlat.CheckedChanged
        Try
            ' Each radio handler clears the other button, which keeps at most one layout selected.
            If rboFlat.Checked Then rboCompact.Checked = False
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub rboCompact_CheckedChanged(sender As Object, e As EventArgs) Handles rboCompact.CheckedChanged
        Try
            If rboCompact.Checked Then rboFlat.Checked = False
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub chkEnable_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnable.CheckedChanged
        Try
            ' The properties tab is editable only while the dynamic option is checked.
            tabProp.Enabled = chkEnable.Checked
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the object is unknown, and an empty table for object types other than
    ''' template or query. Each row holds a display name of the form table.field and the field id;
    ''' only string, date and integer fields are listed.
    ''' </summary>
    Private Function GetFlds(ByVal objId As Integer) As DataTable
        Dim oObj As cBO
        oObj = m_oObjs.ItemById(objId)
        If oObj Is Nothing Then Return Nothing
        GetFlds = New DataTable
        GetFlds.Columns.Add(LoadResString("R45448", "字段名称"))
        GetFlds.Columns.Add("Id")

        If oObj.ObjType = CESEnum_objType.enumMode Then
            Dim oTs As ESRtTableRepo
            Dim oTables As ESRtTables
            oTs = New ESRtTableRepo
            oTs.Connect(g_newConnState, "", "")
            oTables = oTs.GetAll(New CESType_FilterRtTable With {.RtId = oObj.RtId}, True, False, False, False)
            For Each oT As ESRtTable In oTables
                For Each [oF] As ESRtField In oT.Fields
                    ' Virtual template fields are left out, so they can never be bound as a
                    ' filter.
                    If [oF].IsVirtual Then Continue For
                    If [oF].BaseType = CESEnum_BaseType.ESBaseString OrElse _
                        [oF].BaseType = CESEnum_BaseType.ESBaseDate OrElse _
                        [oF].BaseType = CESEnum_BaseType.ESBaseInteger Then
                        GetFlds.Rows.Add(oT.Name & "." & [oF].Name, [oF].Id)
                    End If
                Next
            Next
        ElseIf oObj.ObjType = CESEnum_objType.enumQry Then
            Dim oQryRepo As ESQryRepo
            Dim oQry As cESQry
            oQryRepo = New ESQryRepo
            oQryRepo.Connect(g_newConnState, "", "")
            ' For a query, fields of the main dataset come first, then those of each subtable,
            ' each prefixed with its own table name.
            oQry = oQryRepo.GetOneByObjId(oObj.ObjId, True)
            For Each oFld As cESQryFld In oQry.Flds
                If oFld.BaseType = CESEnum_BaseType.ESBaseString OrElse _
                    oFld.BaseType = CESEnum_BaseType.ESBaseDate OrElse _
                    oFld.BaseType = CESEnum_BaseType.ESBaseInteger Then
                    GetFlds.Rows.Add(oQry.Ds.DtName & "." & oFld.FldName, oFld.FldId)
                End If
            Next
            For Each oT As cESQrySubTab In oQry.SubTabs
                For Each oFld As cESQryFld In oT.Flds
                    If oFld.BaseType = CESEnum_BaseType.ESBaseString OrElse _
                        oFld.BaseType = CESEnum_BaseType.ESBaseDate OrElse _
                        oFld.BaseType = CESEnum_BaseType.ESBaseInteger Then
                        GetFlds.Rows.Add(oT.DtName & "." & oFld.FldName, oFld.FldId)
                    End If
                Next
            Next
        End If

    End Function

    ''' <summary>
    ''' Opens the field picker for one row and writes back the chosen display name and field id.
    ''' </summary>
    Private Sub grdFilters_popup(sender As Object, e As Ocx11.BtnPopupEventArgs) Handles grdFilters.popup
        Try
            Dim objId As Integer
            objId = grdFilters.Text(e.RowIndex, 1)
            Dim flds As DataTable
            flds = GetFlds(objId)
            If flds Is Nothing Then Return
            Dim str As String
            str = grdFilters.Text(e.RowIndex, e.ColumnIndex)
            Dim frm As frmDgn_SelectObject
            frm = New frmDgn_SelectObject
            If frm.ShowAndReturn(flds, False, "1,2", str, "2") = Windows.Forms.DialogResult.OK Then
                ' The picker's result is split at the bar into a name and an id: for example
                ' "Orders.Code|17" writes "Orders.Code" to the edited column and "17" to column 5.
                If str <> "" Then
                    grdFilters.Text(e.RowIndex, e.ColumnIndex) = str.Split("|"c)(0)
                    grdFilters.Text(e.RowIndex, 5) = str.Split("|"c)(1)
                End If
            End If
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing a binding resets the hidden field id to 0, so btnOk_Click saves an unbound filter.
    ''' </summary>
    Private Sub grdFilters_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdFilters.popClear
        Try
            grdFilters.Text(rowIndex, columnIndex) = ""
            grdFilters.Text(rowIndex, 5) = 0
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Binds a field by name on every row that has no field yet; rows that already have one keep
    ''' it.
    ''' </summary>
    Private Sub btnMatch_Click(sender As Object, e As EventArgs) Handles btnMatch.Click
        Try
            Dim strKey As String
            strKey = txtMatch.Text.Trim
            If String.IsNullOrEmpty(strKey) Then
                Return
            End If

            For i As Integer = 0 To grdFilters.Rows.Count - 1
                Dim strFld As String
                strFld = grdFilters.Text(i, 4)
                If Not String.IsNullOrEmpty(strFld) Then
                    Continue For
                End If
                Dim objId As Integer
                objId = grdFilters.Text(i, 1)
                Dim flds As DataTable
                flds = GetFlds(objId)
                If flds Is Nothing Then
                    Continue For
                End If

                ' A field matches when the key equals its full name or the part after the first
                ' dot, so the key "Code" matches "Orders.Code". The first match wins and the
                ' search stops.
                For Each fld As DataRow In flds.Rows
                    If fld(0).ToString() <> strKey AndAlso
                        fld(0).ToString().Split("."c)(1) <> strKey Then
                        Continue For
                    End If
                    grdFilters.Text(i, 4) = fld(0).ToString()
                    grdFilters.Text(i, 5) = fld(1).ToString()
                    Exit For
                Next
            Next
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub
End Class
End Namespace
