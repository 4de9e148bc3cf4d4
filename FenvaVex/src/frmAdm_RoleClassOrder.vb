' A modal dialog for putting the child role classes of one parent into a new order. ShowAndReturn
' stores the parent id and shows the form, and Load reads all role classes from the repository,
' filling the parent combo. Choosing a parent refills the grid with that parent's children. Up and
' down buttons and drag-drop move rows, and SetUpDownEnabled refreshes the buttons after each
' change. Save sends the grid's id order and the parent id to the repository and closes with OK.
#Region "公共命名空间"
Option Explicit On
Imports ADODB
#End Region

#Region "内部命名空间"
Imports ES2010
Imports CLDBCommon
Imports CESServerType
#End Region

Namespace FenvaVex
Public Class frmAdm_RoleClassOrder
    ''' <summary>
    ''' 显示并返回是否选择
    ''' </summary>
    ''' <returns>False=未选择；True=表示已选择</returns>
    ''' <remarks></remarks>
    Public Overloads Function ShowAndReturn(superId As Integer) As Boolean
        ' Must be set before ShowDialog, because Load reads it to preselect the parent entry.
        m_iSuperId = superId
        ShowDialog()
        ' The close button sets Cancel, so True comes back only after a successful save.
        Return DialogResult = Windows.Forms.DialogResult.OK
    End Function

#Region "变量定义"
    ''' <summary>
    ''' The full role class list, loaded once in Load and filtered for each chosen parent.
    ''' </summary>
    Dim m_oRoleClass As New ESRoleClasses
    Dim m_oRepo As New ESRoleClassRepo
    Dim m_iSuperId As Integer
#End Region

    Private Sub frmAdm_RoleClassOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        With grd
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R52010"), 250, Ocx11.MyGrid.CESEnum_GridColEditStyle.EDIT_NO, Ocx11.MyGrid.CESEnum_GridColDataType.Data_String, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            ' Hidden zero-width column holding each row's id, which Save reads as column 1.
            .AddCol("Id", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.EDIT_NO, Ocx11.MyGrid.CESEnum_GridColDataType.Data_String, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
        End With

        With cboSuper
            .Clear()
            ' The entry with data 0 stands for the top level, so role classes whose SuperId is 0
            ' are listed under it.
            .AddItem(0, ResourceControl.LoadResString("R210", "角色"), True)
        End With

        m_oRepo.Connect(ModUIPubDef.g_newConnState, "", "")
        m_oRoleClass = m_oRepo.GetList()
        ' GetList returns Nothing on failure, and the repository's error number and description
        ' are raised again here.
        If m_oRoleClass Is Nothing Then Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)

        If m_oRoleClass.Count = 0 Then
            ' With no role classes only the top-level entry exists, so it is selected directly.
            cboSuper.SelectedIndex = 0
        Else
            For i = 0 To m_oRoleClass.Count - 1
                With m_oRoleClass.Item(i)
                    cboSuper.AddItem(.Id, .FullName, True)
                End With
            Next

            ' Selects the entry whose data equals the parent id passed to ShowAndReturn.
            cboSuper.ItemData = m_iSuperId
        End If
    End Sub

    Private Sub cboSuper_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSuper.SelectedIndexChanged
        Try
            ' Clears the previous parent's rows before the list is filtered again.
            grd.RowCount = 0
            For i As Integer = 0 To m_oRoleClass.Count - 1
                If m_oRoleClass.Item(i).SuperId = cboSuper.ItemData Then
                    grd.Rows.Add(m_oRoleClass.Item(i).Name, m_oRoleClass.Item(i).Id)
                End If
            Next
            grd.SelectedRow(0)
            SetUpDownEnabled()
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub SetUpDownEnabled()
        ' Zero or one row leaves nothing to reorder, so Save is disabled along with the move
        ' buttons.
        If grd.RowCount = 0 Or grd.RowCount = 1 Then
            btnUp.Enabled = False
            btnDown.Enabled = False
            btnSave.Enabled = False
        Else
            btnSave.Enabled = True
            ' With 3 rows and only row 2 selected, Up is enabled (2 > 0) and Down is disabled (2
            ' is not less than 2).
            btnUp.Enabled = grd.FristSelectedRowIndex > 0
            btnDown.Enabled = grd.LastSelectedRowIndex < grd.RowCount - 1
        End If
    End Sub

    Private Sub grd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Click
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

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim iRow As Integer
            Dim sOrder As String = ""

            For iRow = 0 To grd.RowCount - 1
                ' Row order in the grid becomes the new order; for ids 7, 3, 9 this builds
                ' ",7,3,9".
                sOrder &= "," & grd.Text(iRow, 1)
            Next

            ' Mid from position 2 drops the leading comma, so ",7,3,9" becomes "7,3,9".
            sOrder = Mid(sOrder, 2)

            If Not m_oRepo.UpdateSubOrder(CInt(cboSuper.ItemData), sOrder) Then Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)

            ' An empty combo text is replaced by a resource string as the parent name in the
            ' confirmation message.
            Dim sParent As String = CStr(IIf(cboSuper.Text = "", ResourceControl.LoadResString("R52011"), cboSuper.Text))
            ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R52008"), sParent))
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub grd_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grd.DragDrop
        ' A drop can change which rows are first, last or selected, so the button states are
        ' worked out again.
        SetUpDownEnabled()
    End Sub
End Class
End Namespace
