' Lets the user pick a date range and a mail state for listing the mail queue. ShowAndReturn fills
' the controls from the given filter and shows the dialog. Save checks that the dates are in order
' and then writes the chosen values into the stored filter.
Namespace FenvaVex
''' <summary>Which mail of the queue to show: the days it was made and its state.</summary>
Friend Class frmAdm_EmailFilter
    Inherits frmAdm_SMForm

    Private ReadOnly dtpStart As DateTimePicker = AddField("开始日期", New DateTimePicker With {.Format = DateTimePickerFormat.Short})
    Private ReadOnly dtpEnd As DateTimePicker = AddField("结束日期", New DateTimePicker With {.Format = DateTimePickerFormat.Short})
    Private ReadOnly cboState As ComboBox = AddField("状态", New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList})
    Private m_oFilter As CESType_mailFilter

    Public Overloads Function ShowAndReturn(ByRef filter As CESType_mailFilter) As DialogResult
        Me.Text = "查询邮件"
        m_oFilter = filter
        cboState.Items.AddRange(New Object() {"等待发送", "发送成功", "发送失败", "重发", "已接收"})
        ' A start date in the year 1900 or earlier is shown as today instead.
        dtpStart.Value = If(filter.startDate.Year > 1900, filter.startDate, Today)
        dtpEnd.Value = filter.endDate
        ' The state is capped at 4, the last of the five items, so any larger value selects 已接收.
        cboState.SelectedIndex = Math.Min(CInt(filter.state), 4)
        Return Me.ShowDialog()
    End Function

    Protected Overrides Function Save() As Boolean
        If Not DatesInOrder(dtpStart, dtpEnd) Then Return False
        m_oFilter.startDate = dtpStart.Value.Date
        m_oFilter.endDate = dtpEnd.Value.Date
        ' The list position is cast straight to the enum, so the item order must follow the enum's
        ' values.
        m_oFilter.state = CType(cboState.SelectedIndex, CESEnum_mailState)
        Return True
    End Function
End Class
End Namespace
