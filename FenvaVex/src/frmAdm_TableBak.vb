' Lets a user browse and purge the backup rows of one table. ShowAndReturn first connects the
' repository and loads the table descriptor into m_oDt, which must be set before the grid is
' filled because ShowGrid reads it. The Load handler then shows page 1. The delete buttons remove
' all, selected, or older-than-cutoff rows through m_oRep.DelBakData, set m_bChg, and reload page
' 1. ShowAndReturn reports OK to the caller only if some deletion succeeded.
Imports ESCore
Imports CLDBCommon
Imports ClESRule
Imports ESCaxController
Imports System.Windows.Forms

Namespace FenvaVex
Public Class frmAdm_TableBak

    ''' <summary>
    ''' Repository used for both the descriptor lookup and every deletion; it is connected only
    ''' inside ShowAndReturn.
    ''' </summary>
    Private m_oRep As New ESDBTableRepo
    Private m_oDt As ESDBTable = Nothing
    ''' <summary>
    ''' Becomes True after any successful deletion and decides the dialog result; nothing resets it.
    ''' </summary>
    Private m_bChg As Boolean = False
    ''' <summary>
    ''' Rows per page, used for the first load, for every reload after a deletion, and as the page
    ''' size handed to the grid control.
    ''' </summary>
    Private Const cstPageSize = 50

    Private Sub frmDgn_TableBak_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            ' 窗体加载时执行的操作
            InitControl()

            ShowGrid(1, cstPageSize)
             
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text,)
        End Try

    End Sub

    ''' <summary>
    ''' 显示对话框
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal dtId As Integer) As System.Windows.Forms.DialogResult
        ' Connect and load the descriptor before the form is shown, since Load immediately calls
        ' ShowGrid, which dereferences m_oDt.
        m_oRep.Connect(g_newConnState)

        m_oDt = m_oRep.GetOne(dtId)

        MyBase.ShowAndReturn()

        If m_bChg Then
            Return System.Windows.Forms.DialogResult.OK
        Else
            Return System.Windows.Forms.DialogResult.No
        End If
    End Function

    Private Sub InitControl()
        ' The cutoff-deletion panel starts hidden; btnDelBy toggles it.
        Me.SplitContainer1.Panel1Collapsed = True
        Me.cboType.Items.Add(LoadResString("R35063", "天"))
        Me.cboType.Items.Add(LoadResString("R35065", "月"))
        Me.cboType.Items.Add(LoadResString("R24168", "日期"))
        ' Moving from no selection to index 0 raises SelectedIndexChanged, so txtNum starts
        ' visible and the date picker hidden.
        Me.cboType.SelectedIndex = 0
    End Sub

    Private Sub ShowGrid(ByVal pageIndex As Integer,
                         ByVal pageSize As Integer,
                         Optional ByVal sortName As String = "",
                         Optional ByVal sortMode As SortOrder = Windows.Forms.SortOrder.None)
        Try
            Dim dt As DataTable
            Dim ies As IESRecordset
            Dim hiddencols As String

            Me.uoPageData.ShowTitle = True
            Me.uoPageData.ShowMultiSelect = True

            Dim oGetData As New cGetData
            oGetData.Connect(g_newConnState)
            Dim tc As Integer
            ' tc receives the total row count by reference, so the pager can size itself without
            ' fetching every row.
            ies = oGetData.GetDataBak(m_oDt, tc, 
                                      pageSize, pageIndex, sortName, sortMode)

            dt = TransData.TransRs(ies)
            hiddencols = GetHiddenCols(dt)

            ' 显示
            Me.uoPageData.ShowData(dt,
                                   hiddencols,
                                   sortName, sortMode, m_oDt.Name & "_bak", cstPageSize, tc,
                                   pageIndex)
             
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text,)
        End Try

    End Sub

    Private Function GetHiddenCols(ByVal dt As DataTable) As String
        Dim cols As String = ""
        Dim i As Integer
        Dim inCols As List(Of String)
        inCols = New List(Of String) From {"_rownum", "_rn", "_cn", "_rcid", "_wiid", "_ct"}

        ' Collects the 1-based positions of bookkeeping columns, matched case-insensitively; for
        ' columns ID, _RowNum, Name, _CT, positions 2 and 4 are passed to AppItemToList.
        For i = 0 To dt.Columns.Count - 1
            If inCols.Contains(dt.Columns(i).ColumnName.ToLower) Then
                AppItemToList((i + 1), cols)
            End If
        Next

        Return cols
    End Function

    Private Sub btnDelBy_Click(sender As System.Object, e As System.EventArgs) Handles btnDelBy.Click
        Try
            SplitContainer1.Panel1Collapsed = Not SplitContainer1.Panel1Collapsed
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text,)
        End Try
    End Sub

    Private Sub btnDelAll_Click(sender As System.Object, e As System.EventArgs) Handles btnDelAll.Click
        Try

            If EchoMsg(LoadResString("R24170", "是否要清除全部数据？"), QuestionStyle(), LoadResString(14)).Equals(Windows.Forms.DialogResult.No) Then
                Exit Sub
            End If

            ' This dictionary is never filled or passed on.
            Dim dic As Dictionary(Of String, String) = New Dictionary(Of String, String)

            ' The overload with only the descriptor clears all backup data for the table.
            If Not m_oRep.DelBakData(m_oDt) Then
                EchoError(m_oRep)
                Exit Sub
            End If

            m_bChg = True

            ShowGrid(1, cstPageSize)
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text,)
        End Try
    End Sub

    Private Sub btnDel_Click(sender As System.Object, e As System.EventArgs) Handles btnDel.Click
        Dim multiSelect As Boolean, i As Integer
        Dim dic As Dictionary(Of String, String)
        Dim propName As String
        Dim j As Integer

        Try
            multiSelect = uoPageData.MultiChecked
            ' Nothing is deleted if no row is checked in multi-select mode, or no current row
            ' exists in single-select mode.
            If multiSelect AndAlso Me.uoPageData.dataGrid.CheckedRowsCount = 0 Then
                Exit Sub
            End If
            If Not multiSelect AndAlso Me.uoPageData.dataGrid.CurrentRowIndex < 0 Then
                Exit Sub
            End If

            If EchoMsg(LoadResString("R24171", "是否要删除所选的数据？"), QuestionStyle(), LoadResString(14)).Equals(Windows.Forms.DialogResult.No) Then
                Exit Sub
            End If

            dic = New Dictionary(Of String, String)

            ' Each matching row is deleted separately, keyed by every bound column's value;
            ' unbound columns (no DataPropertyName) are skipped.
            For i = 0 To Me.uoPageData.dataGrid.RowCount - 1
                If (multiSelect AndAlso Me.uoPageData.dataGrid.Checked(i)) OrElse
                    (Not multiSelect AndAlso Me.uoPageData.dataGrid.CurrentRowIndex() = i) Then

                    dic.Clear()
                    For j = 0 To Me.uoPageData.dataGrid.ColumnCount - 1
                        propName = Me.uoPageData.dataGrid.Columns(j).DataPropertyName
                        If String.IsNullOrEmpty(propName) Then
                            Continue For
                        End If

                        ' When multi-select is off, the cell index is shifted by one column from
                        ' j.
                        dic.Add(Me.uoPageData.dataGrid.Columns(j).DataPropertyName, uoPageData.dataGrid.GetText(i, (j + IIf(multiSelect, 0, 1))))

                    Next

                    ' Stops at the first failed deletion; rows already deleted stay deleted and
                    ' m_bChg already records it, but the grid is not reloaded on this path.
                    If Not m_oRep.DelBakData(m_oDt, dic) Then
                        EchoError(m_oRep)
                        Exit Sub
                    End If
                    m_bChg = True

                End If
            Next

            m_bChg = True

            ShowGrid(1, cstPageSize)
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text,)
        End Try
    End Sub

    Private Sub uoPageData_PageIndexChangedWithOrderBy(ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As System.Windows.Forms.SortOrder) Handles uoPageData.PageIndexChangedWithOrderBy
        Try
            ShowGrid(pageIndex, pageSize, sortName, sortMode)
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text,)
        End Try
    End Sub

    Private Sub btnDelBy2_Click(sender As System.Object, e As System.EventArgs) Handles btnDelBy2.Click
        Try
            ' The cutoff starts at today's date with no time part. Index 2 uses the picker's date,
            ' index 1 goes back txtNum months, and index 0 goes back txtNum days; for example, "3"
            ' with index 0 gives today minus three days.
            Dim before As Date = DateTime.Now.Date

            If cboType.SelectedIndex = 2 Then
                before = dtpBefore.Value.Date
            ElseIf cboType.SelectedIndex = 1 Then
                ' Integer.Parse throws on empty or non-numeric text; the Catch below reports it
                ' and nothing is deleted.
                before = before.AddMonths(0 - Integer.Parse(txtNum.Text))
            Else
                before = before.AddDays(0 - Integer.Parse(txtNum.Text))
            End If

            If Not m_oRep.DelBakData(m_oDt, before) Then
                EchoError(m_oRep)
                Exit Sub
            End If


            ' The panel is hidden only after a successful deletion, so the entered values remain
            ' for correction if it fails.
            Me.SplitContainer1.Panel1Collapsed = True

            m_bChg = True

            ShowGrid(1, cstPageSize)
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text,)
        End Try
    End Sub


    Private Sub cboType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboType.SelectedIndexChanged
        Try
            ' Shows exactly one input: the date picker for index 2, the number box otherwise.
            Me.dtpBefore.Visible = False
            Me.txtNum.Visible = False
            If cboType.SelectedIndex = 2 Then
                Me.dtpBefore.Visible = True
            Else
                Me.txtNum.Visible = True
            End If
             
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text,)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.SplitContainer1.Panel1Collapsed = True
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text,)
        End Try
    End Sub
End Class
End Namespace
