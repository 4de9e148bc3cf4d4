' Lists the saved plans for the current app and user in a checkable grid and lets the user add,
' edit and delete them. On load, the grid columns are built first and then filled from
' ESAFPlanRepo against the "ESSystem" database. Add and edit both open frmRun_AutoFill and reload
' the grid only when that dialog returns OK. Delete removes each checked row from the repository
' and then from the grid. In every handler, an error is passed to EchoError and the handler stops.
Namespace FenvaVex
Friend Class frmRun_AutoTasks
    Inherits BaseDialogForm

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        On Error GoTo ErrorHandle
        Dim nId As Int32
        Dim fm As New frmRun_AutoFill
        ' An id of 0 is passed here, whereas cmdUpd passes the selected row's id.
        nId = 0
        ' Cancelling the dialog leaves the grid as it was.
        If fm.ShowAndReturn(nId, False) = Windows.Forms.DialogResult.OK Then
            ShowGrid()
        End If
ErrorExit:
        fm = Nothing
        Exit Sub
ErrorHandle:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ErrorExit
    End Sub


    Private Sub cmdDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDel.Click
        Dim i As Int32
        Dim AFRepo As New ESAFPlanRepo
        ' This check comes before On Error, so an empty grid exits silently.
        If grd.RowCount = 0 Then Exit Sub

        On Error GoTo errorhandle

        Dim connState As CESTypeConnState = ModUIPubDef.g_newConnState
        connState.db = "ESSystem"
        AFRepo.Connect(connState, "", "")
        ' The loop runs backward because RemoveAt shifts the later rows down, and a forward loop
        ' would skip the row after each removal.
        For i = grd.RowCount - 1 To 0 Step -1
            If grd.Checked(i) Then
                ' Column 1 is the zero-width id column, since SetRow puts the check value ahead of
                ' it.
                If AFRepo.DeleteById(grd.Text(i, 1)) = False Then
                    ' A failed delete jumps to the handler, leaving the remaining checked rows in
                    ' place while rows already deleted stay gone.
                    Err.Raise(AFRepo.ErrNumber, , AFRepo.ErrDescription)
                End If
                grd.Rows.RemoveAt(i)
            End If
        Next i
ErrorExit:
        Exit Sub
errorhandle:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ErrorExit
    End Sub

    Private Sub cmdUpd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpd.Click
        If grd.RowCount = 0 Then Exit Sub

        On Error GoTo ErrorHandle
        Dim fm As New frmRun_AutoFill
        ' Only the current row is edited, regardless of which rows are checked.
        If fm.ShowAndReturn(grd.Text(grd.CurrentRowIndex, 1), False) = Windows.Forms.DialogResult.OK Then

            ShowGrid()
        End If
ErrorExit:
        fm = Nothing
        Exit Sub
ErrorHandle:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ErrorExit
    End Sub


    Private Sub frmRun_AutoTasks_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        InitGrid()
        ShowGrid()
    End Sub
    Private Sub InitGrid()
        With grd
            .ClearCols()
            ' Width 0 hides the id but keeps it readable by the delete and update handlers.
            .AddCol("id", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.enumNoneEdit, Ocx11.MyGrid.CESEnum_GridColDataType.emunString, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)

            .AddCol(LoadResString("R54805", "名称"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.enumNoneEdit, Ocx11.MyGrid.CESEnum_GridColDataType.emunString, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R54806", "执行时间"), 180, Ocx11.MyGrid.CESEnum_GridColEditStyle.enumNoneEdit, Ocx11.MyGrid.CESEnum_GridColDataType.emunString, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R54807", "填报模板"), 180, Ocx11.MyGrid.CESEnum_GridColEditStyle.enumNoneEdit, Ocx11.MyGrid.CESEnum_GridColDataType.emunString, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)

            .RowCount = 0
            ' Enables the row checkboxes that cmdDel_Click reads.
            .ChkMultiSelect = True

        End With


    End Sub
    Private Sub ShowGrid()
        Dim i As Int32
        Dim ap As ESAFPlan
        Dim aps As ESAFPlans
        Dim AFRepo As New ESAFPlanRepo

        On Error GoTo errorhandle

        Dim connState As CESTypeConnState = ModUIPubDef.g_newConnState
        connState.db = "ESSystem"
        AFRepo.Connect(connState, "", "")

        ' Plans are filtered by the logged-in app id and user id.
        aps = AFRepo.GetListPlan(ModUIPubDef.g_newConnState.loginInfo.appId, ModUIPubDef.g_newConnState.loginInfo.userId, 0)
        If aps Is Nothing Then Err.Raise(AFRepo.ErrNumber, , AFRepo.ErrDescription)

        ' An empty list returns before RowCount is touched, so any existing rows remain.
        If aps.Count = 0 Then Exit Sub
        ' RowCount is set before the loop so that each SetRow writes into a row that already
        ' exists.
        grd.RowCount = aps.Count

        For i = 0 To aps.Count - 1
            ap = aps.Item(i)
            ' The values follow the column order: check state, id, name, schedule description,
            ' RtNames.
            grd.SetRow(i, False, ap.Id, ap.Name, ap.Schedule.Description(), ap.RtNames)
        Next
ErrorExit:
        Exit Sub
errorhandle:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ErrorExit
    End Sub

End Class
End Namespace
