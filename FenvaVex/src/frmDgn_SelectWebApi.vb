' Shows a dialog for picking one WebApi, with a grid of all WebApis and a tree of their classes
' that filters the grid. ShowAndReturn passes in the current id and then opens the form. Load
' fills the grid before the tree, because the tree reads the grid's table. A tree selection sets
' the view's RowFilter. Double-clicking a row or pressing OK stores that row's id and name and
' closes the form with OK. ShowAndReturn then copies them back to the caller.
Option Explicit On

Imports ESCore11
Imports ESBasic11
Imports ESBasic11.ObjectHelper
Imports ESLib11
Imports ESLib11.EnumHelper

Namespace FenvaVex
Friend Class frmDgn_SelectWebApi
    Inherits BaseDialogForm

    ''' <summary>
    ''' Holds the id passed in for preselection and, after a choice, the chosen id that is returned.
    ''' </summary>
    Private m_iWebApiId As Integer
    Private m_sWebApiName As String

    Private m_oApiClass As ESWebApiClass
    Private m_oDataTable As System.Data.DataTable
    Private m_oDataView As System.Data.DataView


    '传入时赋值：webApiId
    '传出时返回WebApiId,Name
    Public Function ShowAndReturn(ByRef webApiId As Integer, ByRef webApiName As String) As System.Windows.Forms.DialogResult
        Try
            ' Stored before ShowDialog so that Load, through InitGrd, can select the matching row.
            m_iWebApiId = webApiId
            ShowAndReturn = Me.ShowDialog()
            ' On Cancel or close the ByRef arguments keep their incoming values.
            If ShowAndReturn.Equals(System.Windows.Forms.DialogResult.OK) Then
                webApiId = m_iWebApiId
                webApiName = m_sWebApiName
            End If

        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Function

    Private Sub CmdCancle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancle.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Try
            Call Selected()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub frmDgn_SelectWebApi_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' InitGrd has to run first, because InitTree filters classes against m_oDataTable.
            Call InitGrd()
            Call InitTree()
            SearchStd.Grid = grd
            grd.ContextMenuStrip = New ContextMenuStrip
            grd.ContextMenuStrip.Items.Add(ResourceControl.LoadResString("R36327", "新建"), Nothing, Sub() EditWebApi(True))
            grd.ContextMenuStrip.Items.Add(ResourceControl.LoadResString("R36328", "修改"), Nothing, Sub() EditWebApi(False))
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub InitTree()
        Dim tRoot As System.Windows.Forms.TreeNode = tv.AddNode(TvNodeKey.NodeKey(31), ResourceControl.LoadResString("R25703", "全部"), "", "", True, False, False, False, Nothing, -1)

        m_oApiClass = SimpleQry.GetAllWebApiClass()
        For i As Integer = 0 To m_oApiClass.Count - 1
            With m_oApiClass.Item(i)
                ' A class is added only if some WebApi's Path contains ".id.", so classes with no
                ' WebApi do not appear. The dots keep id 2 from matching a Path such as ".12.".
                If m_oDataTable.Select("Path like '%." & .Id & ".%'").Length <> 0 Then
                    Call WebApiClass_AddToTree(.Id, .Name, .SuperId)
                End If
            End With
        Next

        tRoot.Expand()
    End Sub


    Private Sub WebApiClass_AddToTree(ByVal id As Integer, ByVal name As String, ByVal superId As Integer)
        Dim sSuper As String
        Dim sCur As String = TvNodeKey.NodeKey(31, id)
        ' A superId of 0 hangs the class directly under the "all" root.
        If superId = 0 Then
            sSuper = TvNodeKey.NodeKey(31)
        Else
            sSuper = TvNodeKey.NodeKey(31, superId)
        End If

        tv.AddNode(sCur, name, sSuper, DesignKey.NodeIcon(0), "", False, False, False, Nothing, -1)
    End Sub

    Private Sub InitGrd()
        Dim oRepo As ESWebApiRepo = New ESWebApiRepo
        Call oRepo.Connect(g_newConnState, "", "")
        Dim oRs As CLDBCommon.IESRecordset = oRepo.GetRs()

        If oRs Is Nothing Then
            Call ErrorControl.EchoError(oRepo.ErrInfo, 0)
            Exit Sub
        End If

        ' m_oDataTable is replaced on each call, so a reload after an edit rebuilds the grid's
        ' source.
        m_oDataTable = TransData.TransRs(oRs, "", Nothing, 0, 0)
        grd.SetDataSource(m_oDataTable, "1,3", "", System.Windows.Forms.SortOrder.None, Nothing, True, m_oDataView, "", Nothing)


        ' Zero means nothing to preselect. Otherwise the first row whose column 1 text equals the
        ' id is selected.
        If m_iWebApiId <> 0 Then
            For i As Integer = 0 To grd.Rows.Count - 1
                If grd.Text(i, 1) = m_iWebApiId Then
                    grd.SelectedRow(i)
                    Exit For
                End If
            Next
        End If


    End Sub


    ''' <summary>The grid's menu: a new WebApi in the class selected in the tree, or the selected one in its own class (the first
    ''' of its Path, ".classId.superId..."), in its definition (CMControl.EditWebApi); the list is read again after a save.</summary>
    Private Sub EditWebApi(ByVal isNew As Boolean)
        Try
            ' The grid's row index is used to look up the row in m_oDataView, so the grid must
            ' show the rows in the view's order and filter.
            Dim row As DataRow = If(isNew OrElse grd.CurrentRowIndex < 0, Nothing, m_oDataView(grd.CurrentRowIndex).Row)
            Dim name As String = If(row Is Nothing, "", CStr(row(1)))
            Dim id As Integer, cls As String = ""
            ' With no row, for example when creating a new WebApi, the class comes from the
            ' selected tree node's key.
            If tv.SelectedNode IsNot Nothing Then TvNodeKey.SplitNodeKey(tv.SelectedNode.Name, id, cls)
            ' Appending "." keeps index 1 valid: ".3.1." gives "3", and an empty Path gives "",
            ' which Val turns into 0.
            If row IsNot Nothing Then cls = (CStr(row(2)) & ".").Split("."c)(1)
            If CMControl.EditWebApi(name, CInt(Val(cls))) Then InitGrd()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        Try
            Call Selected()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub Selected()
        ' The row is read through the filtered view, so it matches what the user sees rather than
        ' the raw table.
        Dim row As DataRow = Me.m_oDataView(grd.CurrentRowIndex).Row()

        ' Column 0 is the id and column 1 the name. These are the values ShowAndReturn passes
        ' back.
        m_iWebApiId = row(0)
        m_sWebApiName = row(1)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        Try
            Dim nodeId As Integer
            Dim nodeStr As String = ""
            Call TvNodeKey.SplitNodeKey(e.Node.Name, nodeId, nodeStr)


            ' The root node's key has no string part, so selecting it clears the filter and shows
            ' every WebApi.
            If String.IsNullOrEmpty(nodeStr) Then
                m_oDataView.RowFilter = ""

            Else
                'dataGridView中的Path属性，记录了webapi的父级类型的路径。
                'path的陈列方式类似于 .1.2.
                '我们传入参数：.2.
                'path包含该字符串，则那么我们就认为它是属于2类型下的WebApi
                m_oDataView.RowFilter = "Path like '%." & nodeStr & ".%'"
            End If

        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub
End Class
End Namespace
