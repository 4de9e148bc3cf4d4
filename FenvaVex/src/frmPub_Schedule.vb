' Edits a schedule in a dialog. ShowAndReturn copies the schedule's cycle, weekdays, month day,
' once-or-interval choice, times and interval unit into the controls, then shows the form modally.
' On 确定 the controls are read back into a fresh ESSchedule, and an empty Description on it marks
' the values as invalid. In that case the error is shown and the dialog stays open. Only a valid
' set of values is copied onto the object the caller passed, through m_oSch, so a cancelled or
' invalid edit leaves it unchanged.
Namespace FenvaVex
''' <summary>
''' Sets a schedule (ESSchedule): the cycle (days, weeks on chosen days, months on a day), and once
''' a day at a time or every few minutes/hours within a time span. OK keeps it only when valid.
''' </summary>
Friend Class frmPub_Schedule
    Inherits BaseDialogForm

    ''' <summary>
    ''' The item order 天, 周, 月 follows the cycle enum's values: ShowAndReturn selects by
    ''' CInt(Cycle), and cmdOk casts the index back to the enum.
    ''' </summary>
    Private ReadOnly cboCycle As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly nudCycleNum As New NumericUpDown With {.Minimum = 0, .Maximum = 999}
    ''' <summary>
    ''' One check box per weekday, 一 to 日; box i maps to character i+1 of the seven-character Wks
    ''' string.
    ''' </summary>
    Private ReadOnly chkWk(6) As CheckBox
    Private ReadOnly nudMonthDay As New NumericUpDown With {.Minimum = 0, .Maximum = 99}
    Private ReadOnly rdoOnce As New RadioButton
    Private ReadOnly rdoInterval As New RadioButton
    Private ReadOnly dtpStart As New DateTimePicker With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "HH:mm", .ShowUpDown = True}
    Private ReadOnly dtpEnd As New DateTimePicker With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "HH:mm", .ShowUpDown = True}
    Private ReadOnly nudInterval As New NumericUpDown With {.Minimum = 0, .Maximum = 999}
    Private ReadOnly cboValUnit As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Private WithEvents cmdOk As New Button
    Private WithEvents cmdCancel As New Button
    ''' <summary>
    ''' The caller's schedule, set by ShowAndReturn; cmdOk writes into this same object so the
    ''' caller sees the edit.
    ''' </summary>
    Private m_oSch As ESSchedule

    Public Sub New()
        MyBase.New()
        Me.Text = "计划"
        Me.ClientSize = New Size(430, 210)
        cboCycle.Items.AddRange(New Object() {"天", "周", "月"})
        cboValUnit.Items.AddRange(New Object() {"分钟", "小时"})
        Me.Controls.Add(New Label With {.Text = "每", .Bounds = New Rectangle(8, 12, 30, 20)})
        nudCycleNum.SetBounds(40, 10, 60, 22)
        cboCycle.SetBounds(106, 10, 60, 22)
        Me.Controls.Add(New Label With {.Text = "日期", .Bounds = New Rectangle(180, 12, 40, 20)})
        nudMonthDay.SetBounds(222, 10, 60, 22)
        For i As Integer = 0 To 6
            chkWk(i) = New CheckBox With {.Text = "一二三四五六日".Substring(i, 1), .Bounds = New Rectangle(8 + i * 50, 42, 48, 22)}
            Me.Controls.Add(chkWk(i))
        Next
        rdoOnce.Text = "一次" : rdoOnce.SetBounds(8, 76, 80, 22)
        dtpStart.SetBounds(96, 76, 80, 22)
        rdoInterval.Text = "间隔" : rdoInterval.SetBounds(8, 110, 80, 22)
        nudInterval.SetBounds(96, 110, 60, 22)
        cboValUnit.SetBounds(162, 110, 70, 22)
        Me.Controls.Add(New Label With {.Text = "至", .Bounds = New Rectangle(186, 80, 30, 20)})
        dtpEnd.SetBounds(222, 76, 80, 22)
        cmdOk.Text = "确定"
        cmdOk.SetBounds(262, 172, 75, 26)
        cmdCancel.Text = "取消"
        cmdCancel.SetBounds(347, 172, 75, 26)
        Me.Controls.AddRange(New Control() {nudCycleNum, cboCycle, nudMonthDay, rdoOnce, dtpStart, rdoInterval, nudInterval, cboValUnit, dtpEnd, cmdOk, cmdCancel})
        ' Esc triggers 取消, which closes the dialog with Cancel.
        Me.CancelButton = cmdCancel
    End Sub

    Public Overloads Function ShowAndReturn(ByRef sch As ESSchedule, Optional ByVal title As String = "") As DialogResult
        ' A Nothing schedule is replaced and, being ByRef, handed back to the caller, so cmdOk
        ' always has an object to fill.
        If sch Is Nothing Then sch = New ESSchedule
        m_oSch = sch
        If title <> "" Then Me.Text = title
        cboCycle.SelectedIndex = CInt(sch.Cycle)
        ' NumericUpDown throws when Value is outside Minimum..Maximum, so stored values are
        ' clamped first: a CycleNum of 1200 shows as 999, and -3 shows as 0.
        nudCycleNum.Value = Math.Min(Math.Max(sch.CycleNum, 0), 999)
        nudMonthDay.Value = Math.Min(Math.Max(sch.MonthDay, 0), 99)
        For i As Integer = 0 To 6
            ' Mid returns "" past the end of the string, so a short or empty Wks leaves the
            ' remaining days unticked; "1010000" ticks 一 and 三.
            chkWk(i).Checked = Mid(sch.Wks, i + 1, 1) = "1"
        Next
        ' Only TimesOneDay = 1 means once a day; every other value selects the interval mode.
        rdoOnce.Checked = sch.TimesOneDay = 1
        rdoInterval.Checked = Not rdoOnce.Checked
        ' Only the time of day is kept; today's date gives the picker a complete date to hold.
        dtpStart.Value = Today.Add(sch.StartTime.TimeOfDay)
        dtpEnd.Value = Today.Add(sch.EndTime.TimeOfDay)
        nudInterval.Value = Math.Min(Math.Max(sch.Interval, 0), 999)
        ' ValUnit 1 selects 小时; any other value falls back to 分钟.
        cboValUnit.SelectedIndex = If(sch.ValUnit = 1, 1, 0)
        Return Me.ShowDialog()
    End Function

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        ' Values are collected into a separate object first, so an invalid set never touches
        ' m_oSch.
        Dim x As New ESSchedule
        x.Cycle = CType(cboCycle.SelectedIndex, CESEnum_TimeUnit)
        x.CycleNum = CInt(nudCycleNum.Value)
        x.MonthDay = CInt(nudMonthDay.Value)
        x.Wks = ""
        For i As Integer = 0 To 6
            ' Wks is rebuilt as seven 0/1 characters in weekday order; ticking 一 and 五 gives
            ' "1000100".
            x.Wks &= If(chkWk(i).Checked, "1", "0")
        Next
        x.TimesOneDay = If(rdoOnce.Checked, 1, 0)
        ' TimeSerial keeps the picker's hour and minute and sets the seconds to zero.
        x.StartTime = TimeSerial(dtpStart.Value.Hour, dtpStart.Value.Minute, 0)
        x.EndTime = TimeSerial(dtpEnd.Value.Hour, dtpEnd.Value.Minute, 0)
        x.Interval = CInt(nudInterval.Value)
        x.ValUnit = cboValUnit.SelectedIndex
        ' Invalid values show the schedule's own error number and text and keep the dialog open,
        ' so the user can correct them.
        If x.Description = "" Then
            ErrorControl.EchoError(x.ErrNumber, x.ErrDescription, Me.Text)
            Exit Sub
        End If
        ' Fields are copied one by one onto the existing object rather than replacing it, because
        ' the caller holds that same reference.
        With m_oSch
            .Cycle = x.Cycle : .CycleNum = x.CycleNum : .MonthDay = x.MonthDay : .Wks = x.Wks
            .TimesOneDay = x.TimesOneDay : .StartTime = x.StartTime : .EndTime = x.EndTime
            .Interval = x.Interval : .ValUnit = x.ValUnit
        End With
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
