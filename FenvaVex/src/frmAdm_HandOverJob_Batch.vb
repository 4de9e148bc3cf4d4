' Shows the users from a batch who still have data in the temporary-record repository, and lets
' the operator hand over each one's work by clicking that row's action cell. ShowAndReturn must
' set the id and name strings before the form loads, because the Load handler splits them. Load
' adds a row only for users whose query returns records. A click on column 1 calls
' CMControl.HandOverJob with the row's grid text and clears the cell if the call succeeds.
#Region "Imports"
Imports ESCore3.Logic
Imports ESCore3.Model
Imports Ocx11
#End Region

Namespace FenvaVex
Public Class frmAdm_HandOverJob_Batch
    Inherits BaseDialogForm

#Region "Property"
    '///<summary>用户ID和用户姓名 以','分隔</summary>
    Dim m_sUserIds As String
    ''' <summary>
    ''' Both lists are read by position: the i-th id pairs with the i-th name. The name list needs
    ''' at least as many entries as the id list, or the Load error handler reports the failure.
    ''' </summary>
    Dim m_sUserNames As String
#End Region


    ''' <summary>
    ''' Returns OK only if the OK button closed the dialog. Closing any other way gives the form's
    ''' default result.
    ''' </summary>
    Public Function ShowAndReturn(ByVal ids As String, ByVal names As String) As DialogResult
        m_sUserIds = ids
        m_sUserNames = names

        ShowDialog()

        ShowAndReturn = DialogResult
    End Function

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        DialogResult = DialogResult.OK

        Me.Close()
    End Sub

    Private Sub frmAdm_HandOverJob_Batch_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim tmpUsers() As String
        Dim tmpNames() As String
        ' Every error in loading goes to ErrorHandler, which ends the waiting indicator before it
        ' shows the error.
        On Error GoTo ErrorHandler
        tmpUsers = m_sUserIds.Split(",")
        tmpNames = m_sUserNames.Split(",")

        CesControl.ShowWaiting(ResourceControl.LoadResString("50293", "正在执行, 请稍后..."), 0, True, 3000)

        Dim tmpRepoA As cTmpRepo
        Dim tmpListA As cTmps

        tmpRepoA = New cTmpRepo
        tmpRepoA.Connect(g_newConnState, "", "")

        With grd
            .AddCol(ResourceControl.LoadResString("R51407", "姓名"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.EnumText, Ocx11.MyGrid.CESEnum_GridColDataType.EnumString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol("", 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.EnumIcon, Ocx11.MyGrid.CESEnum_GridColDataType.EnumString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            ' A zero-width column keeps each row's user id hidden from the operator.
            .AddCol("userId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.EnumText, Ocx11.MyGrid.CESEnum_GridColDataType.EnumString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)

            Dim i As Integer
            For i = 0 To tmpUsers.Length - 1
                tmpListA = tmpRepoA.GetAll_HasData(tmpUsers(i))
                ' Users with no records get no row. For example, with ids "a,b", where only b has
                ' data, the grid shows one row.
                If tmpListA.Count <> 0 Then
                    .RowCount = .RowCount + 1
                    .SetRow(.RowCount - 1, tmpNames(i), ResourceControl.LoadResString("R54210", "移交数据"), tmpUsers(i))
                End If
            Next
        End With

        CesControl.EndWaiting()
        Exit Sub
ErrorHandler:
        CesControl.EndWaiting()
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        ' Jumps to the end of the handler, so loading stops after the error is shown.
        Resume L1
L1:
    End Sub

    Private Sub grd_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellContentClick
        '如果点击的是操作列
        If e.ColumnIndex = 1 Then
            Dim isDone As Boolean
            isDone = CMControl.HandOverJob(grd.GetText(grd.CurrentRowIndex, 3), grd.GetText(grd.CurrentRowIndex, 1))

            If isDone = True Then
                ' The row stays in the grid; only its action text is blanked to mark it as done.
                grd.Text(grd.CurrentRowIndex, 2) = ""
            End If
        End If
    End Sub
End Class
End Namespace
