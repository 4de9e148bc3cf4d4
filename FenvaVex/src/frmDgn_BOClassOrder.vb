' Modal dialog that lets the user reorder the child classes of one parent class and save that
' order. ShowAndReturn stores the class, repository and class type in fields before showing the
' form, and the Load handler then reads them. Load lists a root entry and every class of that type
' as possible parents, builds the grid, and selects the passed class, or the root id 0, as the
' parent. Choosing a parent fills the grid with that parent's children from the cached list. Up
' and Down move rows, and Save writes the row order back through the repository.
Namespace FenvaVex
Public Class frmDgn_BOClassOrder
    Private m_oBOClass As cBOClass
    Private m_oBOClassRepo As IcBOClassRepo
    Private m_iClassType As Integer
    Private m_oBOClasss As cBOClasss
    Public Overloads Function ShowAndReturn(ByVal boClass As cBOClass, ByVal boClassRepo As IcBOClassRepo, ByVal classType As Integer) As DialogResult
        '전역변수 설정
        m_oBOClass = boClass
        m_oBOClassRepo = boClassRepo
        m_iClassType = classType

        ' The fields must be set before ShowDialog because the Load handler reads them. The result
        ' is OK only after a successful save; closing through Close otherwise returns Cancel.
        ShowAndReturn = Me.ShowDialog()

    End Function
    ''' <summary>
    ''' Values are grid column numbers (counted from 1, as the grid's Text takes them) and must match the AddCol order below.
    ''' </summary>
    Private Enum CESEnum_Col
        ClassId = 1
        ClassName
        ClassOrd
    End Enum
    Private Sub frmDgn_BOClassOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Template classes (0) and class types 1 to 4 get a root entry with id 0.
        If m_iClassType = 1 Then
            Me.cboSuper.AddItem(0, "AutoCad Writer", True)
        ElseIf m_iClassType = 2 Then
            Me.cboSuper.AddItem(0, "Pro/Engineer Writer", True)
        ElseIf m_iClassType = 3 Then
            Me.cboSuper.AddItem(0, "SolidWorks Writer", True)
        ElseIf m_iClassType = ESClassType.TmpClass Then
            Me.cboSuper.AddItem(0, "功能模块", True)
        ElseIf m_iClassType = ESClassType.ViewClass Then
            Me.cboSuper.AddItem(0, "视图", True)
        End If
        ' The list is cached in m_oBOClasss, and both the grid filling and Save look classes up in
        ' it rather than querying the repository again.
        m_oBOClasss = m_oBOClassRepo.GetAll(m_iClassType)
        Dim i As Integer
        Dim oBOClass As cBOClass
        For i = 0 To m_oBOClasss.Count - 1
            oBOClass = m_oBOClasss.Item(i)
            Me.cboSuper.AddItem(oBOClass.ClassId, oBOClass.ClassFullName, True)
            oBOClass = Nothing
        Next
        With Me.grd
            .ReadOnly = True
            ' The first and third columns have width 0, so the ClassId and ClassOrd values sit
            ' unseen beside the visible name.
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.Esed_ColReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.Esdt_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R52010", "分类名称"), 280, Ocx11.MyGrid.CESEnum_GridColEditStyle.Esed_ColReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.Esdt_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.Esed_ColReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.Esdt_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
        End With
        ' With no class passed, the root id 0 is chosen as the parent. This happens only after the
        ' cache and grid columns exist, which the grid-filling handler relies on.
        If m_oBOClass IsNot Nothing Then
            Me.cboSuper.ItemData = m_oBOClass.ClassId
        Else
            Me.cboSuper.ItemData = 0
        End If
    End Sub
    Private Sub cboSuper_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSuper.SelectedIndexChanged
        Dim l_iSupId As Integer
        l_iSupId = Me.cboSuper.ItemData
        ' Rows are rebuilt from scratch. Only cached classes whose SuperId equals the chosen id
        ' are added, in the cached list's order, each with its id, name and current OrdNum.
        Me.grd.RowCount = 0
        '디자인된 분류기준을 Grid에 뿌림
        Dim i As Integer
        Dim oBOClass As cBOClass
        For i = 0 To m_oBOClasss.Count - 1
            oBOClass = m_oBOClasss.Item(i)
            If oBOClass.SuperId = l_iSupId Then
                Me.grd.RowCount += 1
                Me.grd.SetRow(Me.grd.RowCount - 1, oBOClass.ClassId, oBOClass.ClassName, oBOClass.OrdNum)
            End If
            oBOClass = Nothing
        Next
        Call RefreshBtnState()
    End Sub
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Me.grd.UpRow(-1)
        Call RefreshBtnState()
    End Sub
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Me.grd.DownRow(-1)
        Call RefreshBtnState()
    End Sub
    Private Sub RefreshBtnState()
        Me.btnUp.Enabled = (Me.grd.CurrentRowIndex <> 0)
        ' For example, with 3 rows and row 2 current, Up stays enabled and Down is disabled
        ' because 2 equals 3 - 1. With no rows, Down and Save are both off.
        Me.btnDown.Enabled = (Me.grd.CurrentRowIndex <> Me.grd.RowCount - 1 And Me.grd.RowCount > 0)
        If Me.grd.RowCount = 0 Then
            Me.btnSave.Enabled = False
        Else
            Me.btnSave.Enabled = True
        End If
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim oTgtOrdBOClasss As cBOClasss = New cBOClasss
        Dim i As Integer
        For i = 0 To Me.grd.RowCount - 1
            ' The stored class is looked up by the id in the ClassId column, as a class name is
            ' unique only among its siblings.
            Dim oOneClass As cBOClass = m_oBOClasss.ItemById(Me.grd.Text(i, CESEnum_Col.ClassId))
            ' OrdNum becomes the 0-based row position, so three rows get 0, 1 and 2 regardless of
            ' their old values.
            oOneClass.OrdNum = i
            oTgtOrdBOClasss.Add(oOneClass)
        Next
        ' An empty list skips the repository call yet still closes with OK. If the update fails,
        ' the error is shown and the dialog stays open with the user's order kept in the grid.
        If oTgtOrdBOClasss.Count > 0 Then
            Dim l_iSupId As Integer = Me.cboSuper.ItemData
            If Not m_oBOClassRepo.UpdateSubOrder(l_iSupId, oTgtOrdBOClasss) Then
                Call ErrorControl.EchoError(m_oBOClassRepo.ErrNumber, m_oBOClassRepo.ErrDescription, Me.Text, True, 0)
                Exit Sub
            End If
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' A click can change the current row, so the Up and Down buttons are re-evaluated for its new
    ''' position.
    ''' </summary>
    Private Sub grd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grd.Click
        Call RefreshBtnState()
    End Sub
End Class
End Namespace
