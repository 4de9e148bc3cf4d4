' Lets an administrator reorder the users of one department, or of all users when no department
' number is given, and save that order. InitData fills the grid and records each user's order
' number in load order. The up, down and drag-drop actions only move grid rows, and each refreshes
' the button states afterwards. On save, the recorded order numbers are handed out again, top row
' first, so the same set of numbers is kept but follows the new row order.
Option Strict Off
Option Explicit On

Imports ESCore

Namespace FenvaVex
Public Class frmAdm_UserOrder

    ''' <summary>
    ''' Holds every loaded user; the whole collection is passed to UpdateOrderNum when saving.
    ''' </summary>
    Private m_oUsers As ESUsers
    Private m_sDepNo As String

    ''' <summary>
    ''' Maps user Id to ESUser so each grid row can be matched to its object when saving, whatever
    ''' its new position.
    ''' </summary>
    Private m_hUsers As New Hashtable
    ''' <summary>
    ''' Order numbers in original load order; entry i is given to whichever user ends up on row i.
    ''' </summary>
    Private m_arrOrds As New ArrayList

    ''' <summary>
    ''' Returns True only if the dialog closed with OK.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal depNo As String) As Boolean
        m_sDepNo = depNo
        ShowDialog()
        Return DialogResult = Windows.Forms.DialogResult.OK
    End Function

    Private Sub frmAdm_UserOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With grd
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R50114", "姓名"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.TextBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R50115", "登录名"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.TextBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R50116", "所在部门"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.TextBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            ' A width of 0 hides the Id column, which still carries each row's key for saving.
            .AddCol("Id", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.TextBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
        End With

        '初始化数据项
        InitData()
    End Sub

    '初始化数据项
    Private Sub InitData()
        Try

            Me.m_oUsers = New ESUsers

            Dim iDepId As String = ""
            ' With no department number, iDepId stays empty.
            If Me.m_sDepNo <> "" Then
                iDepId = CStr(SimpleQry.DeptIdByNo(Me.m_sDepNo, "", False))
            End If
            m_oUsers = SimpleQry.GetUsers("", 0, -1, iDepId, True, "", False, 0)

            Dim oUser As ESUser
            For i As Integer = 0 To Me.m_oUsers.Count - 1
                oUser = Me.m_oUsers.Item(i)
                grd.Rows.Add(oUser.Name, oUser.Login, oUser.DeptName, oUser.Id)
                ' A duplicate Id would throw here and end loading in the Catch below.
                m_hUsers.Add(oUser.Id, oUser)
                m_arrOrds.Add(oUser.OrdNum)
            Next

            grd.SelectedRow(0) '默认选中第一行
            SetUpDownEnabled()
            ' The search box is bound only after the rows are in place.
            SearchBox.Grid = grd    '设置查询
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

    '根据总行数和选中行设置上下按钮的disabled属性
    Private Sub SetUpDownEnabled()
        ' With zero or one row there is nothing to reorder, so Save is disabled as well.
        If Me.grd.RowCount = 0 Or Me.grd.RowCount = 1 Then
            Me.btnUp.Enabled = False
            Me.btnDown.Enabled = False
            Me.btnSave.Enabled = False
        Else
            Me.btnSave.Enabled = True
            ' With several rows selected, moving is allowed only while the block is not already at
            ' the top or bottom.
            Me.btnUp.Enabled = Me.grd.FristSelectedRowIndex > 0
            Me.btnDown.Enabled = Me.grd.LastSelectedRowIndex < Me.grd.RowCount - 1
        End If
    End Sub

    Private Sub grd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grd.Click
        SetUpDownEnabled()
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            grd.UpRow(-1)
            SetUpDownEnabled()
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            grd.DownRow(-1)
            SetUpDownEnabled()
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try

            Dim oRepo As New ESUserRepo
            oRepo.Connect(g_newConnState, "", "")

            '设置更新数序号
            For i As Integer = 0 To Me.grd.RowCount - 1
                Dim iId As Integer = CInt(Me.grd.Text(i, 4))
                CType(Me.m_hUsers(iId), ESUser).OrdNum = CInt(m_arrOrds.Item(i))
            Next

            oRepo.UpdateOrderNum(m_oUsers)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' This also returns OK, so ShowAndReturn gives True even when nothing was saved.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' A drop may change row positions, so the button states are recalculated.
    ''' </summary>
    Private Sub grd_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grd.DragDrop
        SetUpDownEnabled()
    End Sub
End Class
End Namespace
