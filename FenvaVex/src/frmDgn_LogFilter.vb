' Edits a filter for the operation log. ShowAndReturn copies a CESType_FilterLog (a new one when
' the argument is Nothing) into the date pickers, the user button and two text boxes, then shows
' the dialog. Save reads the controls back into that same object. The user button's handler writes
' the chosen ids and names straight into m_oFilter. The caller gets the object back through the
' ByRef parameter only when the dialog returns OK.
Namespace FenvaVex
''' <summary>The operation log's filter: the days, the users, words of the operation and the computer.</summary>
Friend Class frmDgn_LogFilter
    Inherits frmAdm_SMForm

    Private ReadOnly dtpStart As DateTimePicker = AddField("开始日期", New DateTimePicker With {.Format = DateTimePickerFormat.Short})
    Private ReadOnly dtpEnd As DateTimePicker = AddField("结束日期", New DateTimePicker With {.Format = DateTimePickerFormat.Short})
    Private WithEvents btnUsers As Button = AddField("用户", New Button With {.Text = "..."})
    Private ReadOnly txtDesc As TextBox = AddField("操作", New TextBox)
    Private ReadOnly txtComputer As TextBox = AddField("计算机", New TextBox)
    Private m_oFilter As CESType_FilterLog

    Public Overloads Function ShowAndReturn(ByRef filter As CESType_FilterLog) As Boolean
        Me.Text = "查询日志"
        m_oFilter = If(filter, New CESType_FilterLog)
        ' A date in year 1900 or earlier counts as unset, so the picker shows today instead.
        dtpStart.Value = If(m_oFilter.startDate.Year > 1900, m_oFilter.startDate, Today)
        dtpEnd.Value = If(m_oFilter.endDate.Year > 1900, m_oFilter.endDate, Today)
        ' With no users chosen, the button shows "..." rather than an empty caption.
        btnUsers.Text = If(m_oFilter.userNames = "", "...", m_oFilter.userNames)
        txtDesc.Text = m_oFilter.Desc
        txtComputer.Text = m_oFilter.computer
        ' On any result other than OK, filter is left as the caller passed it and False is
        ' returned.
        If Me.ShowDialog() <> DialogResult.OK Then Return False
        filter = m_oFilter
        Return True
    End Function

    Private Sub btnUsers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUsers.Click
        If PubSelectFunc.SelectUsers(m_oFilter.userIds, m_oFilter.userNames) Then btnUsers.Text = If(m_oFilter.userNames = "", "...", m_oFilter.userNames)
    End Sub

    Protected Overrides Function Save() As Boolean
        ' If DatesInOrder rejects the start and end pickers, Save returns False and nothing is
        ' written.
        If Not DatesInOrder(dtpStart, dtpEnd) Then Return False
        ' Only the date part is kept, so any time of day on the pickers is dropped.
        m_oFilter.startDate = dtpStart.Value.Date
        m_oFilter.endDate = dtpEnd.Value.Date
        m_oFilter.Desc = txtDesc.Text
        m_oFilter.computer = txtComputer.Text
        m_oFilter.userNames = ""
        Return True
    End Function
End Class
End Namespace
