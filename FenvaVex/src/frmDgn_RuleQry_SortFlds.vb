' A modal dialog edits an ordered list of sort keys, each a table, a column and an ascending or
' descending flag, and exchanges them as XML. ShowAndReturn stores the table names and the current
' sort XML, then shows the form. The Load handler fetches table definitions and InitGrid turns the
' XML into grid rows. Columns are picked through a popup of the chosen table's unused fields, and
' fb writes the pick back. cmdOk_Click rebuilds the XML in grid order, and the caller's sort
' string is replaced only when the dialog ends with OK.
Option Strict Off
Option Explicit On

Imports FenvaVex.ESUtility

Imports Ocx11
Imports ESDm
Imports ESCore
Imports FenvaVex

Namespace FenvaVex
Public Class frmDgn_RuleQry_SortFlds
    Inherits FenvaVex.BaseDialogForm
    ''' <summary>
    ''' Holds the incoming sort XML for InitGrid, and after OK the rebuilt XML that ShowAndReturn
    ''' copies back to the caller.
    ''' </summary>
    Dim m_sSort As String = ""       '原排序
    Dim m_sDts As String = "" '传递过来的表名集合
    ''' <summary>
    ''' Table definitions loaded on Load; they feed the table dropdown, the field check on table
    ''' change and the field popup.
    ''' </summary>
    Dim m_oDBTables As ESDBTables
    ''' <summary>
    ''' Only read in grd_popup, where ordPanel suppresses offering the system row-number field.
    ''' </summary>
    Dim m_iUseType As CesEnum_SortFldUseType

    ''' <summary>
    ''' The ByRef sort is left untouched unless the result is OK, so Cancel or closing the window
    ''' keeps the caller's value.
    ''' </summary>
    Public Function ShowAndReturn(ByVal dts As String, ByRef sort As String, ByVal useType As CesEnum_SortFldUseType) As DialogResult

        m_sDts = dts
        m_sSort = sort
        m_iUseType = useType

        Dim dlgRst As DialogResult = Me.ShowDialog()
        If dlgRst = Windows.Forms.DialogResult.OK Then
            sort = m_sSort
        End If

        Return dlgRst

    End Function

    Private Sub frmDgn_RuleQry_SortFlds_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try
            Dim oDBTableRepo As New ESDBTableRepo
            oDBTableRepo.Connect(g_newConnState, "", "")

            ' With no table names the collection stays empty, so InitGrid sets no table dropdown.
            If String.IsNullOrEmpty(m_sDts) Then
                m_oDBTables = New ESDBTables
            Else
                m_oDBTables = oDBTableRepo.GetAll(New CESType_FilterTable() With {.dtNames = m_sDts}, True, True)
            End If


            InitGrid()
        Catch ex As Exception
            ' Errors are only reported, so the dialog still opens with whatever was loaded.
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub InitGrid()
        ' Grid column indexes used below start at 1: 1 is the table, 2 the column, 3 the order;
        ' the fourth, zero-width column is not read here.
        grd.AutoSort = False
        With grd
            .AddCol(ResourceControl.LoadResString("R59917", "表名"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESGridCboText, Ocx11.MyGrid.CESEnum_GridColDataType.CESGridDtString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("R59918", "列名"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESGridComboList, Ocx11.MyGrid.CESEnum_GridColDataType.CESGridDtString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("R39967", "排序"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESGridCboText, Ocx11.MyGrid.CESEnum_GridColDataType.CESGridDtString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol("t", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESGridNormal, Ocx11.MyGrid.CESEnum_GridColDataType.CESGridDtString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)

            .RowCount = 1
            ' A single blank ascending row (order 0) is the starting state when no sort XML is
            ' passed.
            .SetRow(0, "", "", 0)
        End With

        Dim col As New ArrayList()
        col.Add(New Ocx11.CboItem(ResourceControl.LoadResString("R39968", "升序"), 0))
        col.Add(New Ocx11.CboItem(ResourceControl.LoadResString("R39969", "降序"), 1))
        ' Item values 0 and 1 are what cmdOk_Click reads back from column 3 to decide whether to
        ' write desc.
        grd.SetDropDown(3, col)

        col = New ArrayList()
        For Each sdt As ESDBTable In m_oDBTables
            col.Add(New CboItem(sdt.Name))
        Next

        If col.Count <> 0 Then
            grd.SetDropDown(1, col)
        End If

        '如果传入的是xml字符串
        Dim m_XmlDom As New Xml.XmlDocument
        Dim oElem As Xml.XmlElement
        Dim oElems As Xml.XmlElement
        Dim oElemNodes As Xml.XmlNodeList
        Dim gRowIdx As Integer = -1

        If m_sSort <> "" Then
            ' Expected shape is a root holding one element per key, e.g. fld="Orders.Date"
            ' desc="1" gives the row Orders, Date, descending.
            m_XmlDom.LoadXml(m_sSort)
            oElem = m_XmlDom.DocumentElement
            Dim arrFld() As String
            Dim bDesc As Boolean
            ' Sizing to the child count replaces the blank starting row, so each row is filled by
            ' position.
            grd.RowCount = oElem.ChildNodes.Count
            With oElem
                oElemNodes = .ChildNodes

                For Each oElems In oElemNodes
                    arrFld = Split(oElems.GetAttribute("fld"), ".")
                    ' A missing desc attribute reads as empty and therefore ascending, matching
                    ' how cmdOk_Click omits it.
                    bDesc = oElems.GetAttribute("desc") = "1"

                    gRowIdx = gRowIdx + 1
                    grd.SetRow(gRowIdx, arrFld(0), arrFld(1), IIf(bDesc, 1, 0))
                Next

                btnDel.Enabled = False
                If grd.RowCount > 0 Then
                    ' Delete starts enabled only when the first loaded row names a table.
                    If Not grd.Text(0, 1) = "" Then btnDel.Enabled = True
                End If
            End With
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAdd.Click
        Try
            grd.RowCount += 1
            grd.SetRow(grd.RowCount - 1, "", "", 0)
            btnDel.Enabled = True
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub btnDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDel.Click
        Try
            If grd.RowCount = 0 Then
                Exit Sub
            End If

            Dim i As Long

            ' Rows are removed from the last selected entry backwards, so the selection positions
            ' still to be visited stay valid as the collection shrinks.
            For i = grd.SelectedRows.Count - 1 To 0 Step -1
                grd.Rows.RemoveAt(grd.SelectedRows(CInt(i)).Index)
            Next

            If grd.RowCount = 0 Then
                btnDel.Enabled = False
            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub grd_SelectedIndexChanged(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal itemData As Object, ByVal text As String) Handles grd.SelectedIndexChanged
        ' Reacts only to a table change; the column entry is kept if the new table has a field of
        ' that name, otherwise it is cleared below.
        If columnIndex <> 1 Then Exit Sub
        If String.IsNullOrEmpty(grd.Text(rowIndex, 2)) Then Exit Sub

        Dim sFld As String = grd.Text(rowIndex, 2)

        For Each sdt As ESDBTable In m_oDBTables
            If sdt.Name <> text Then
                Continue For
            End If

            For Each sf As ESDBField In sdt.Fields
                If sFld = sf.Name Then
                    Exit Sub
                End If
            Next

            ' The table was found but has no matching field, so control falls through to clearing
            ' the column; an unmatched table name ends the same way.
            Exit For
        Next

        grd.Text(rowIndex, 2) = ""

    End Sub

    '显示选择字段的grid
    Private Sub grd_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grd.popup
        Try
            Dim sTbl As String = grd.Text(grd.CurrentRowIndex, 1)

            If String.IsNullOrEmpty(sTbl) Then
                Return
            End If

            '已选的字段
            Dim existedFlds As New List(Of String)

            For i As Integer = 0 To grd.RowCount - 1
                ' The current row is excluded so its own field can be picked again, while fields
                ' used by other rows of the same table are hidden.
                If grd.Text(i, 1) = sTbl AndAlso i <> grd.CurrentRowIndex Then
                    existedFlds.Add(grd.Text(i, 2))
                End If
            Next

            Dim sdt As New DataTable()

            sdt.Columns.Add(ResourceControl.LoadResString("R59918", "列名"))

            Dim oTbl As ESDBTable = m_oDBTables.Item(sTbl)

            For Each fld As ESDBField In oTbl.Fields
                If existedFlds.Contains(fld.Name) Then Continue For
                ' Virtual fields are never offered as sort keys.
                If fld.IsVirtual Then Continue For
                Dim row As DataRow = sdt.NewRow()
                row(0) = fld.Name
                sdt.Rows.Add(row)
            Next

            ' The system row-number field is offered only for tables with a non-empty MapByRtIds,
            ' when no other row already uses it and when the use type is not ordPanel.
            If Not String.IsNullOrEmpty(oTbl.MapByRtIds) AndAlso Not existedFlds.Contains(ModEnum.SysFldName(CESEnum_SysFld.SysRn)) AndAlso m_iUseType <> CesEnum_SortFldUseType.ordPanel Then
                Dim row As DataRow = sdt.NewRow()
                row(0) = ModEnum.SysFldName(CESEnum_SysFld.SysRn)
                sdt.Rows.Add(row)
            End If

            ' With nothing left to offer the popup is not shown at all.
            If sdt.Rows.Count = 0 Then
                Return
            End If


            Dim frm As New frmPub_SearchGrid()

            frm.SetHeader(ResourceControl.LoadResString("R59919", "选择字段"))
            ' The chosen field comes back through fb rather than a return value.
            AddHandler frm.OkHandler, AddressOf fb
            frm.ShowAndReturn(sdt, "", False)

        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub grd_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grd.popClear
        ' Clearing the popup cell empties the column of the current row, which cmdOk_Click will
        ' then skip.
        grd.Text(grd.CurrentRowIndex, 2) = ""
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim m_XmlDom As Xml.XmlDocument
        Dim oElem As Xml.XmlElement
        Dim oSortsElem As Xml.XmlElement
        Dim sTbl As String
        Dim sFld As String
        Dim i As Integer

        Try
            m_XmlDom = New Xml.XmlDocument

            oSortsElem = m_XmlDom.CreateElement("sorts")

            ' Rows are written in grid order, so moving rows up or down changes sort priority;
            ' rows missing a table or column are dropped.
            For i = 0 To grd.RowCount - 1
                sTbl = grd.Text(i, 1)
                sFld = grd.Text(i, 2)

                If String.IsNullOrEmpty(sTbl) Then
                    Continue For
                End If

                If String.IsNullOrEmpty(sFld) Then
                    Continue For
                End If
                oElem = m_XmlDom.CreateElement("sort")
                oElem.SetAttribute("fld", sTbl & "." & sFld)
                ' Only descending keys carry desc="1"; e.g. rows (A, X, 1), (A, blank, 0), (B, Y,
                ' 0) produce two sort elements, A.X with desc and B.Y without.
                If CStr(grd.Value(i, 3)) = "1" Then oElem.SetAttribute("desc", "1")
                oSortsElem.AppendChild(oElem)
            Next

            If oSortsElem.ChildNodes.Count > 0 Then
                m_sSort = oSortsElem.OuterXml
            Else
                ' An empty string rather than an empty root lets InitGrid treat it as no sort on
                ' the next open.
                m_sSort = ""
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK

            Me.Close()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' No DialogResult is set, so ShowDialog does not return OK and the sort is not copied
        ' back.
        Me.Close()
    End Sub

    Private Sub SetBtnsEnabled()
        '最后一行被选中，下移按钮失效状态，反之亦然
        If grd.RowCount < 2 Then
            btnUp.Enabled = False
            btnDown.Enabled = False
            Exit Sub
        End If

        ' Up stays enabled while the first selected row is not the top; down while the last
        ' selected row is not the bottom.
        btnUp.Enabled = grd.FristSelectedRowIndex > 0
        btnDown.Enabled = grd.LastSelectedRowIndex < (grd.RowCount - 1)
    End Sub

    Private Sub btnUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUp.Click
        grd.UpRow(-1)
        SetBtnsEnabled()
    End Sub

    Private Sub btnDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDown.Click
        grd.DownRow(-1)
        SetBtnsEnabled()
    End Sub

    Private Sub fb(ByVal fldgrd As Ocx11.MyGrid)
        ' The popup's first column holds the field name, which goes into the column cell of the
        ' row that opened the popup.
        grd.Text(grd.CurrentRowIndex, 2) = fldgrd.Text(fldgrd.CurrentRowIndex, 1)
    End Sub
End Class
End Namespace
