' Lets the user pick a date range, a send state and a target for listing queued messages.
' ShowAndReturn fills the controls from the given filter and shows the dialog. Save checks the
' date order and then writes the choices into the stored filter.
Namespace FenvaVex
''' <summary>Which messages to show: the days they were made, their state and where they go.</summary>
Friend Class frmAdm_ImFilter
    Inherits frmAdm_SMForm

    Private ReadOnly dtpStart As DateTimePicker = AddField("开始日期", New DateTimePicker With {.Format = DateTimePickerFormat.Short})
    Private ReadOnly dtpEnd As DateTimePicker = AddField("结束日期", New DateTimePicker With {.Format = DateTimePickerFormat.Short})
    Private ReadOnly cboState As ComboBox = AddField("状态", New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList})
    Private ReadOnly cboTarget As ComboBox = AddField("发往", New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList})
    Private m_oFilter As CESType_ImFilter

    Public Overloads Function ShowAndReturn(ByRef filter As CESType_ImFilter) As DialogResult
        Me.Text = "查询消息"
        m_oFilter = filter
        ' Each item's position is its enum value, because Save casts the selected index back to
        ' the enum.
        cboState.Items.AddRange(New Object() {"等待发送", "发送成功", "发送失败", "接收失败"})
        cboTarget.Items.AddRange(New Object() {"客户端", "消息服务", "短信"})
        ' A start date in the year 1900 or earlier is shown as today.
        dtpStart.Value = If(filter.StartDate.Year > 1900, filter.StartDate, Today)
        dtpEnd.Value = filter.EndDate
        ' The state and target values are used directly as list positions. For example, target 2
        ' selects 短信.
        cboState.SelectedIndex = CInt(filter.State)
        cboTarget.SelectedIndex = CInt(filter.Target)
        Return Me.ShowDialog()
    End Function

    Protected Overrides Function Save() As Boolean
        If Not DatesInOrder(dtpStart, dtpEnd) Then Return False
        ' Taking .Date drops the time of day, so the range is stored as whole days.
        m_oFilter.StartDate = dtpStart.Value.Date
        m_oFilter.EndDate = dtpEnd.Value.Date
        m_oFilter.State = CType(cboState.SelectedIndex, CESEnum_ImQSendState)
        m_oFilter.Target = CType(cboTarget.SelectedIndex, CESEnum_ImQTarget)
        Return True
    End Function
End Class
End Namespace
