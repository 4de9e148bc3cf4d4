' A modal dialog that gathers filter criteria for a log query: a date range, a source type and
' content text. The caller uses ShowAndReturn, which shows the form and waits. The Load handler
' fills the source-type list. The OK handler checks the dates and writes the shared m_oFilter
' field, and only then does ShowAndReturn hand that filter back to the caller.
Namespace FenvaVex
Public Class frmDgn_ImLogFilter
    ''' <summary>
    ''' Created once per form, so a blank date box leaves that date at whatever value it already
    ''' held.
    ''' </summary>
    Dim m_oFilter As CESType_ImFilter = New CESType_ImFilter
    Public Function ShowAndReturn(ByRef filter As CESType_ImFilter) As Boolean
        Me.ShowDialog()

        ' Cancel or closing the window skips this branch, so the function returns False and leaves
        ' filter unchanged.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            filter = m_oFilter
            Return True
        End If
    End Function

    Private Sub frmDgn_LogFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The blank first entry with data -1 means no source type chosen; it is selected by
        ' default below.
        Me.cboSourceType.AddItem(-1, " ", True)
        ' Each caption is looked up in ResourceControl by key, and the second argument is the
        ' fallback text.
        Me.cboSourceType.AddItem(CESEnum_ImQSourceType.ES_IMQ_TYPE_CUSTOM, ResourceControl.LoadResString("50319", "自定义查询预警"), True)
        Me.cboSourceType.AddItem(CESEnum_ImQSourceType.ES_IMQ_TYPE_FOMULAR, ResourceControl.LoadResString("50320", "消息公式"), True)
        Me.cboSourceType.AddItem(CESEnum_ImQSourceType.ES_IMQ_TYPE_BACKDOC, ResourceControl.LoadResString("50321", "退回消息"), True)
        Me.cboSourceType.AddItem(CESEnum_ImQSourceType.ES_IMQ_TYPE_UPDOC, ResourceControl.LoadResString("50322", "待办消息"), True)
        Me.cboSourceType.AddItem(CESEnum_ImQSourceType.ES_IMQ_TYPE_WF_REMAIN, ResourceControl.LoadResString("50323", "工作流到期提醒"), True)
        Me.cboSourceType.AddItem(CESEnum_ImQSourceType.ES_IMQ_TYPE_REQUEST_DOC, ResourceControl.LoadResString("50324", "填报提醒"), True)
        Me.cboSourceType.AddItem(CESEnum_ImQSourceType.ES_IMQ_TYPE_WF_MESSAGE, ResourceControl.LoadResString("50325", "审批提醒"), True)
        Me.cboSourceType.AddItem(CESEnum_ImQSourceType.ES_IMQ_TYPE_INTELLIGENT_MESSAGE, ResourceControl.LoadResString("50326", "智能提醒"), True)
        Me.cboSourceType.AddItem(CESEnum_ImQSourceType.ES_IMQ_TYPE_TASK_MESSAGE, ResourceControl.LoadResString("50327", "定时任务失败提醒"), True)

        Me.cboSourceType.SelectedIndex = 0

        ' The end date defaults to today, while the start date stays blank.
        Me.txtEndDate.Text = Today
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Ordering is checked only when both dates are filled; an end date before the start
            ' shows a message and keeps the dialog open.
            If Me.txtStartDate.Text <> "" _
                AndAlso Me.txtEndDate.Text <> "" _
                                    AndAlso CDate(Me.txtEndDate.Text) < CDate(Me.txtStartDate.Text) Then
                Call EchoMsg(ResourceControl.LoadResString("R32111", "终止日期不能小于起始日期"))
                Exit Sub
            End If

            '获取查询条件
            With Me.m_oFilter
                ' If the text is not a date, CDate throws, EchoError reports it, and the dialog
                ' stays open.
                If Trim(Me.txtStartDate.Text) <> "" Then .StartDate = CDate(Trim(Me.txtStartDate.Text))
                If Trim(Me.txtEndDate.Text) <> "" Then .EndDate = CDate(Trim(Me.txtEndDate.Text))

                ' Casts the data value passed to AddItem, so the blank entry gives -1.
                .SourceType = CType(Me.cboSourceType.ItemData, CESEnum_ImQSourceType)
                .Content = Trim(Me.txtDesc.Text)
            End With

            ' This OK result is what makes ShowAndReturn copy the filter out.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            Call EchoError(ex)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
