' Edits a template-based reminder and the automatic task that fires it, as a modal dialog.
' ShowAndReturn stores the reminder id before ShowDialog, and Load then connects both
' repositories. Load either reads the reminder, its task and its template's tables, or builds a
' new one, and then fills variables, combos and controls in a fixed order. The user picks a
' template and either a date-field trigger or an expression trigger with its own schedule. cmdOk
' validates, copies the controls into m_oTmpRmd and derives the task schedule, converting title
' and body placeholders to stored tokens, then saves the task and then the reminder. m_oTmpRmd,
' m_oRtts, m_sTableNames and the system-variable arrays are shared by every handler.
Imports ESBasic
Imports ESBasic.Security
Imports ESBasic.ObjectManagement
Imports ESBasic.Helper
Imports ESCore
Imports ESDal
Imports ESBasic.Constants
Imports CommonView
Imports CommonFn

Namespace FenvaVex
Friend Class frmRun_TmpRmd

    ''' <summary>
    ''' Id of the reminder to edit, read by the Load handler; zero means a new reminder is created.
    ''' </summary>
    Private m_iRmdId As Integer

    ''' <summary>
    ''' The id must be stored before ShowDialog, because the Load handler that reads it runs inside
    ''' ShowDialog. The result is OK after a full save, Cancel from cmdCancel, and Abort when saving
    ''' the task fails.
    ''' </summary>
    Public Function ShowAndReturn(ByVal id As Integer) As DialogResult
        m_iRmdId = id
        ShowAndReturn = Me.ShowDialog

        If ShowAndReturn = Windows.Forms.DialogResult.OK Then

        End If
    End Function

    Private Sub frmRun_TmpRmd_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ' Both repositories use the shared global connection, and cmdOk later reuses these
            ' connections for CheckUnique, GetSpec and Save.
            m_oTmpRmdRepo.Connect(g_newConnState, "", "")
            m_oESAutoTaskRepo.Connect(g_newConnState, "", "")

            If m_iRmdId <> 0 Then
                ' When the reminder cannot be read, the error is shown and Load returns before any
                ' Init call, so the controls stay unfilled.
                m_oTmpRmd = m_oTmpRmdRepo.GetOne(m_iRmdId)
                If m_oTmpRmd Is Nothing Then
                    ErrorControl.EchoError(m_oTmpRmdRepo.ErrNumber, m_oTmpRmdRepo.ErrDescription, Me.Text, True, 0)
                    Exit Sub
                End If
                ' The task is read separately by TaskId and attached. GetRtts must run before
                ' InitCbo and InitForm, which read m_oRtts.
                m_oTmpRmd.Task = m_oESAutoTaskRepo.GetOne(m_oTmpRmd.TaskId)
                Me.GetRtts(m_oTmpRmd.RtId)

            Else
                ' A new reminder has no template yet, so m_oRtts stays Nothing until btnTmp picks
                ' one.
                m_oTmpRmd = New cTmpRmd
                ' TimeSerial keeps only the current time of day; for example 14:05:30 becomes the
                ' start time with no date part.
                m_oTmpRmd.Task.Schedule.StartTime = TimeSerial(Hour(Date.Now), Minute(Date.Now), Second(Date.Now))
                m_oTmpRmd.Task.TaskType = CESEnum_AutoTaskType.ETT_TmpRmd

            End If

            ' InitPosition must come first: setting SelectedIndex in InitCbo can raise
            ' cboRmdTimeType_SelectedIndexChanged, which restores the location saved in Tag.
            ' InitSysVar must precede InitForm, whose _Desc2Spec calls read the variable arrays.
            InitPosition()

            InitSysVar()

            InitCbo()

            InitForm()

        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)

        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancelling the template picker changes nothing. Picking one reloads the tables, resets title
    ''' and body to the defaults and clears both conditions, which could refer to the previous
    ''' template's fields, then rebuilds the date-field list.
    ''' </summary>
    Private Sub btnTmp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnTmp.Click
        Try

            Dim oTmpsForSelect As cTmps = SimpleQry.GetTmps(g_newConnState.loginInfo.userId, False, True, False, False, False, False)
            Dim sTmpId As String = Nothing
            Dim sTmpName As String = Nothing
            If Not CMControl.ShowForm_SelectTmpToFill(oTmpsForSelect, "", sTmpId, sTmpName, False) Then
                Exit Sub
            End If

            txtTmp.Text = sTmpName
            m_oTmpRmd.RtId = sTmpId
            GetRtts(sTmpId)

            ' The defaults are in display form, with angle-bracketed variable names that
            ' _Desc2Spec turns into tokens on save.
            txtTitle.Text = ResourceControl.LoadResString("86642", "智能提醒: [<系统变量.模板名称>]")
            txtBody.Text = ResourceControl.LoadResString("86643", "智能提醒: [<系统变量.模板名称>] 共 [<系统变量.数据条数>] 条，请到我的工作台中看详细。")
            txtCond.Text = ""
            txtTriggerCond.Text = ""

            InitCboFld()

        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

#Region "模板，相关数据表，指标表达式"
    ''' <summary>
    ''' Created here so the field is never Nothing; the Load handler replaces it with a loaded or
    ''' new reminder.
    ''' </summary>
    Private m_oTmpRmd As New cTmpRmd
    Private m_oTmpRmdRepo As New cTmpRmdRepo
    Private m_oESAutoTaskRepo As New ESAutoTaskRepo
    ''' <summary>
    ''' Tables of the current template; Nothing until GetRtts runs.
    ''' </summary>
    Private m_oRtts As ESRtTables
    ''' <summary>
    ''' Only tables already created for the template are returned. m_sTableNames is rebuilt from
    ''' empty as a comma-separated list, so no names from an earlier template remain; it feeds the
    ''' expression editors and GetSpec.
    ''' </summary>
    Private Sub GetRtts(ByVal rtId As String)
        Dim filter As New CESType_FilterRtTable
        filter.RtId = rtId
        filter.CreatedOnly = True
        m_oRtts = SimpleQry.GetRtts(filter)

        m_sTableNames = ""
        For Each oTable As ESRtTable In m_oRtts
            PubFunc.AppItemToList(oTable.Name, m_sTableNames, ",", False)
        Next

    End Sub

#End Region

#Region "followBy"
    ''' <summary>
    ''' Saves the picker's designer location in its Tag so ReSetPosition can move it back after
    ''' cboRmdTimeType shifts it left.
    ''' </summary>
    Private Sub InitPosition()
        dtRemindTime0.Tag = dtRemindTime0.Location

    End Sub
    ''' <summary>
    ''' Only type 0 restores a position; any other type leaves the controls where they are.
    ''' </summary>
    Private Sub ReSetPosition(ByVal type As Integer)
        If type = 0 Then
            dtRemindTime0.Location = dtRemindTime0.Tag
        End If

    End Sub
#End Region

#Region "处理日期相关字段"
    ''' <summary>
    ''' ItemData holds the stored codes: time type 0, 1, 2, and unit 4 for days, 3 for hours, 2 for
    ''' minutes. cmdOk branches on these unit codes, and index 0 selects days.
    ''' </summary>
    Private Sub InitCbo()
        InitCboFld()

        cboRmdTimeType.AddItem(0, ResourceControl.LoadResString("86615", "此日/此时"), True)
        cboRmdTimeType.AddItem(1, ResourceControl.LoadResString("86616", "之前"), True)
        cboRmdTimeType.AddItem(2, ResourceControl.LoadResString("86617", "之后"), True)
        cboRmdTimeType.SelectedIndex = 0

        cboRmdTimeUnit.AddItem(4, ResourceControl.LoadResString("86618", "天"), True)
        cboRmdTimeUnit.AddItem(3, ResourceControl.LoadResString("86619", "小时"), True)
        cboRmdTimeUnit.AddItem(2, ResourceControl.LoadResString("86620", "分"), True)
        cboRmdTimeUnit.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Lists fields of the DateDetail base type from every table, with the field id as ItemData.
    ''' With m_oRtts Nothing, or with no tables, the list is only cleared and the radio buttons stay
    ''' as they are. With tables but no date field, the field trigger is disabled and the expression
    ''' trigger is forced.
    ''' </summary>
    Private Sub InitCboFld()
        cboFld.Clear()
        If Not m_oRtts Is Nothing Then
            If m_oRtts.Count = 0 Then
                Exit Sub
            End If

            For Each oTable As ESRtTable In m_oRtts
                For Each oFld As ESRtField In oTable.Fields
                    If oFld.BaseType = CESEnum_BaseType.EBT_DateDetail Then
                        cboFld.AddItem(oFld.Id, oFld.Name, True)
                    End If
                Next
            Next

            If cboFld.Items.Count > 0 Then
                rdoByFld.Enabled = True
                cboFld.SelectedIndex = 0
            Else
                rdoByFld.Enabled = False
                rdoByExp.Checked = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' TriggerType 0 is the date-field trigger and 1 the expression trigger, and only the active
    ''' mode's values are loaded. A new reminder gets default title and body, while a saved one has
    ''' its stored tokens turned back into display form.
    ''' </summary>
    Private Sub InitForm()
        txtName.Text = m_oTmpRmd.RmdName

        If Not m_oRtts Is Nothing AndAlso m_oRtts.Count > 0 Then
            ' The template name shown comes from the first table's RtName.
            txtTmp.Text = m_oRtts(0).RtName
        End If

        rdoByFld.Checked = (m_oTmpRmd.TriggerType = 0)
        rdoByExp.Checked = (m_oTmpRmd.TriggerType = 1)

        If m_oTmpRmd.TriggerType = 0 Then
            cboFld.ItemData = m_oTmpRmd.RtfId
            cboRmdTimeType.ItemData = m_oTmpRmd.RmdTimeType
            nudRmdTimeNum.Value = m_oTmpRmd.RmdTimeNum
            cboRmdTimeUnit.ItemData = m_oTmpRmd.RmdTimeUnit
            dtRemindTime0.Value = m_oTmpRmd.RmdTimeVal
            txtCond.Text = m_oTmpRmd.Cond

        Else
            txtTriggerCond.Text = m_oTmpRmd.TriggerCond
            txtSchedule.Text = m_oTmpRmd.Task.Schedule.Description

        End If

        If m_oTmpRmd.RmdId = 0 Then
            txtTitle.Text = ResourceControl.LoadResString("86642", "智能提醒: [<系统变量.模板名称>]")
            txtBody.Text = ResourceControl.LoadResString("86643", "智能提醒: [<系统变量.模板名称>] 共 [<系统变量.数据条数>] 条，请到我的工作台中看详细。")
        Else
            txtTitle.Text = _Desc2Spec(m_oTmpRmd.Title, False)
            txtBody.Text = _Desc2Spec(m_oTmpRmd.Body, False)

        End If

    End Sub


#End Region

#Region "自定义提醒内容"
    ''' <summary>
    ''' Parallel arrays: the token at index i matches the localized display name at index i.
    ''' </summary>
    Private m_arrSysVars() As String
    Private m_arrSysVarNames() As String
    ''' <summary>
    ''' Comma-separated names of the current template's tables, set by GetRtts.
    ''' </summary>
    Private m_sTableNames As String
    ''' <summary>
    ''' Three variables, so both arrays get upper bound 2.
    ''' </summary>
    Private Sub InitSysVar()
        ReDim m_arrSysVars(2)
        ReDim m_arrSysVarNames(2)
        m_arrSysVars(0) = "{vTmpName}"
        m_arrSysVars(1) = "{vQryRowCnt}"
        m_arrSysVars(2) = "{vQryDataDetail}"

        m_arrSysVarNames(0) = ResourceControl.LoadResString(34941)
        m_arrSysVarNames(1) = ResourceControl.LoadResString(53977)
        m_arrSysVarNames(2) = ResourceControl.LoadResString(53978)


    End Sub

    ''' <summary>
    ''' The name sNewName always holds the text searched for and sFormerName its replacement. With
    ''' desc2Spec True, display form becomes stored form, and False reverses it. For example, with
    ''' table 3 named Orders and field 7 named Amount, True turns "&lt;Orders.Amount&gt;" into
    ''' "&lt;T3.F7&gt;". Empty input returns an empty string. The table loop needs m_oRtts to be
    ''' set.
    ''' </summary>
    Private Function _Desc2Spec(ByVal s As String, ByVal desc2Spec As Boolean) As String
        Dim sNewName As String
        Dim sFormerName As String
        Dim i As Integer
        Dim iUbound As Integer

        _Desc2Spec = ""

        If Len(s) = 0 Then
            Exit Function
        End If

        Dim sNewText As String = s
        Dim sVarTypeName As String = ResourceControl.LoadResString("34954", "系统变量")
        ' First pass swaps each "<variable type.name>" with its "<{token}>".
        iUbound = UBound(m_arrSysVars)
        For i = 0 To iUbound
            If desc2Spec Then
                sNewName = sVarTypeName & "." & m_arrSysVarNames(i)
                sFormerName = m_arrSysVars(i)
            Else
                sNewName = m_arrSysVars(i)
                sFormerName = sVarTypeName & "." & m_arrSysVarNames(i)
            End If

            sNewName = "<" & sNewName & ">"
            sFormerName = "<" & sFormerName & ">"
            sNewText = Replace(sNewText, sNewName, sFormerName)

        Next


        ' Second pass swaps each field of every table between its name and id forms.
        For Each oTable As ESRtTable In m_oRtts
            Dim oFld As ESRtField
            For i = 0 To oTable.Fields.Count - 1
                oFld = oTable.Fields(i)
                If desc2Spec Then
                    sNewName = oTable.Name & "." & oFld.Name
                    sFormerName = "T" & oTable.Id & ".F" & oFld.Id
                Else
                    sNewName = "T" & oTable.Id & ".F" & oFld.Id
                    sFormerName = oTable.Name & "." & oFld.Name
                End If

                sNewName = "<" & sNewName & ">"
                sFormerName = "<" & sFormerName & ">"
                sNewText = Replace(sNewText, sNewName, sFormerName)
            Next

        Next

        _Desc2Spec = sNewText

    End Function

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' The limit counts the trimmed text, so leading and trailing spaces do not count toward
        ' the 50 characters; Backspace is always let through.
        If Trim(txtName.Text).Length >= 50 And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Steps run in order: validate, copy the controls, derive the schedule, convert the text,
    ''' stamp the audit fields, check uniqueness, then save. Any failure stops before the later
    ''' steps.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Try

            If Not Valid() Then
                Exit Sub
            End If

            m_oTmpRmd.RmdName = txtName.Text
            m_oTmpRmd.TriggerType = IIf(rdoByFld.Checked, 0, 1)
            If rdoByFld.Checked Then
                m_oTmpRmd.RtfId = cboFld.ItemData
                m_oTmpRmd.RmdTimeType = cboRmdTimeType.ItemData
                m_oTmpRmd.RmdTimeNum = nudRmdTimeNum.Value
                m_oTmpRmd.RmdTimeUnit = cboRmdTimeUnit.ItemData
                m_oTmpRmd.RmdTimeVal = dtRemindTime0.Value
                m_oTmpRmd.Cond = txtCond.Text

                ' A date-field trigger always uses a daily cycle of 1 with no weekdays and no
                ' month day. Unit 4 runs once a day at the chosen time. Units 3 and 2 repeat at
                ' interval 1 from 00:00:00 to 23:59:59, with ValUnit 0 or 1. Any other unit leaves
                ' the remaining schedule fields as they were.
                m_oTmpRmd.Task.Schedule.Cycle = CESEnum_TimeUnit.ETU_Day
                m_oTmpRmd.Task.Schedule.CycleNum = 1
                m_oTmpRmd.Task.Schedule.Wks = "0000000"
                m_oTmpRmd.Task.Schedule.MonthDay = 0

                If m_oTmpRmd.RmdTimeUnit = 4 Then
                    m_oTmpRmd.Task.Schedule.TimesOneDay = 1
                    m_oTmpRmd.Task.Schedule.StartTime = m_oTmpRmd.RmdTimeVal

                ElseIf m_oTmpRmd.RmdTimeUnit = 3 Then
                    m_oTmpRmd.Task.Schedule.TimesOneDay = 0
                    m_oTmpRmd.Task.Schedule.Interval = 1
                    m_oTmpRmd.Task.Schedule.ValUnit = 0
                    m_oTmpRmd.Task.Schedule.StartTime = TimeSerial(0, 0, 0)
                    m_oTmpRmd.Task.Schedule.EndTime = TimeSerial(23, 59, 59)

                ElseIf m_oTmpRmd.RmdTimeUnit = 2 Then
                    m_oTmpRmd.Task.Schedule.TimesOneDay = 0
                    m_oTmpRmd.Task.Schedule.Interval = 1
                    m_oTmpRmd.Task.Schedule.ValUnit = 1
                    m_oTmpRmd.Task.Schedule.StartTime = TimeSerial(0, 0, 0)
                    m_oTmpRmd.Task.Schedule.EndTime = TimeSerial(23, 59, 59)

                End If

            Else
                ' For an expression trigger only the condition is copied; btnSchedule has already
                ' edited the schedule directly.
                m_oTmpRmd.TriggerCond = txtTriggerCond.Text

            End If

            ' The text is stored in token form, and InitForm converts it back when the reminder is
            ' reopened.
            m_oTmpRmd.Title = Me._Desc2Spec(txtTitle.Text, True)
            m_oTmpRmd.Body = Me._Desc2Spec(txtBody.Text, True)
            m_oTmpRmd.Task.Name = txtName.Text

            ' Both conditions are converted whatever the trigger type, so the inactive one keeps
            ' whatever value it already held.
            m_oTmpRmd.Expr = m_oTmpRmdRepo.GetSpec(m_sTableNames, m_oRtts, m_oTmpRmd.Cond)
            m_oTmpRmd.TriggerExpr = m_oTmpRmdRepo.GetSpec(m_sTableNames, m_oRtts, m_oTmpRmd.TriggerCond)

            ' RmdId above zero marks a saved reminder, which gets update stamps; a new reminder
            ' gets creation stamps.
            If m_oTmpRmd.RmdId > 0 Then
                m_oTmpRmd.UpdTime = Date.Now
                m_oTmpRmd.UpdUid = g_newConnState.loginInfo.userId
                m_oTmpRmd.UpdUName = g_newConnState.loginInfo.userName
            Else
                m_oTmpRmd.CreTime = Date.Now
                m_oTmpRmd.CreUid = g_newConnState.loginInfo.userId
                m_oTmpRmd.CreUName = g_newConnState.loginInfo.userName
            End If

            If Not m_oTmpRmdRepo.CheckUnique(m_oTmpRmd) Then
                ErrorControl.EchoError(m_oTmpRmdRepo.ErrNumber, m_oTmpRmdRepo.ErrDescription, Me.Text, True, 0)
                Exit Sub
            End If

            ' The task is saved first so its Id can be copied into TaskId before the reminder is
            ' saved. Setting DialogResult to Abort closes the modal dialog. Uniqueness and save
            ' failures of the reminder leave it open for correction.
            If Not m_oESAutoTaskRepo.Save(m_oTmpRmd.Task, True) Then
                ErrorControl.EchoError(m_oESAutoTaskRepo.ErrNumber, m_oESAutoTaskRepo.ErrDescription, Me.Text, True, 0)
                Me.DialogResult = Windows.Forms.DialogResult.Abort
                Exit Sub
            End If

            ' Links the reminder to the Id the task received when it was saved.
            m_oTmpRmd.TaskId = m_oTmpRmd.Task.Id

            If Not m_oTmpRmdRepo.Save(m_oTmpRmd) Then
                ErrorControl.EchoError(m_oTmpRmdRepo.ErrNumber, m_oTmpRmdRepo.ErrDescription, Me.Text, True, 0)
                Exit Sub
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK

            Me.Close()


        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try

    End Sub

    ''' <summary>
    ''' The name is stripped of special characters and written back before being checked. An error
    ''' raised in the Try, including from RaiseError, is reported from Err in the Catch and gives
    ''' False. The schedule check instead shows its own message and returns False directly.
    ''' </summary>
    Private Function Valid() As Boolean
        Try


            txtName.Text = PubFunc.ClearSpecChar(txtName.Text)

            If String.IsNullOrEmpty(txtName.Text) Then
                ErrorControl.RaiseError("86637", "请输入提醒名称")
            End If

            If String.IsNullOrEmpty(txtTmp.Text) Then
                ErrorControl.RaiseError("86638", "请选择模板")
            End If

            If rdoByFld.Checked Then
                ' An empty ItemData means no date field is selected.
                If String.IsNullOrEmpty(cboFld.ItemData) Then
                    ErrorControl.RaiseError("86639", "请选择日期字段")
                End If
            End If

            If String.IsNullOrEmpty(txtTitle.Text) Then
                ErrorControl.RaiseError("86640", "请输入摘要")
            End If

            If String.IsNullOrEmpty(txtBody.Text) Then
                ErrorControl.RaiseError("86641", "请输入正文")
            End If

            If rdoByExp.Checked Then
                ' txtSchedule is filled only from the schedule description, by InitForm or
                ' btnSchedule.
                If String.IsNullOrEmpty(txtSchedule.Text) Then
                    ErrorControl.EchoError(-1, ResourceControl.LoadResString("R86644", "请设置检查周期"), "", True, 0)
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception
            ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Each radio handler sets both panels, so exactly one panel shows whichever button raises the
    ''' event.
    ''' </summary>
    Private Sub rdoByFld_CheckedChanged(sender As Object, e As EventArgs) Handles rdoByFld.CheckedChanged
        pnlByFld.Visible = rdoByFld.Checked
        pnlByExp.Visible = Not rdoByFld.Checked
    End Sub

    Private Sub rdoByExp_CheckedChanged(sender As Object, e As EventArgs) Handles rdoByExp.CheckedChanged
        pnlByFld.Visible = Not rdoByExp.Checked
        pnlByExp.Visible = rdoByExp.Checked
    End Sub

    Private Sub cboRmdTimeType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRmdTimeType.SelectedIndexChanged
        ' The designer location is restored first, so switching from "this day/time" to before or
        ' after puts the picker back beside the unit combo. Index 0 hides the number and unit and
        ' moves the picker into the number box's place.
        ReSetPosition(0)

        nudRmdTimeNum.Visible = (cboRmdTimeType.SelectedIndex <> 0)
        cboRmdTimeUnit.Visible = (cboRmdTimeType.SelectedIndex <> 0)

        If cboRmdTimeType.SelectedIndex = 0 Then
            dtRemindTime0.Location = New System.Drawing.Point(nudRmdTimeNum.Location.X, dtRemindTime0.Location.Y)
        End If
    End Sub

    Private Sub cboCycle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ReSetPosition(1)

    End Sub

    ''' <summary>
    ''' The editor receives the template's table names. The text box changes only when the editor
    ''' confirms and returns different text.
    ''' </summary>
    Private Sub btnTriggerCond_Click(sender As Object, e As EventArgs) Handles btnTriggerCond.Click
        If String.IsNullOrEmpty(txtTmp.Text) Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("86638", "请选择模板"))
            Exit Sub
        End If
        Dim sCond2 As String = txtTriggerCond.Text
        If CMControl.InputExp(sCond2, False, Enum_ExpDataType.EDT__Logic, Enum_esExpUseFor.also, Enum_ExpDataType.EDT__Logic, m_sTableNames, "", "", False, 0, "", "", "", True) Then
            If sCond2 <> txtTriggerCond.Text Then
                txtTriggerCond.Text = sCond2
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as btnTriggerCond, applied to the date-field condition.
    ''' </summary>
    Private Sub btnCond_Click(sender As Object, e As EventArgs) Handles btnCond.Click
        If String.IsNullOrEmpty(txtTmp.Text) Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("86638", "请选择模板"))
            Exit Sub
        End If
        Dim sCond2 As String = txtCond.Text
        If CMControl.InputExp(sCond2, False, Enum_ExpDataType.EDT__Logic, Enum_esExpUseFor.also, Enum_ExpDataType.EDT__Logic, m_sTableNames, "", "", False, 0, "", "", "", True) Then
            If sCond2 <> txtCond.Text Then
                txtCond.Text = sCond2
            End If
        End If
    End Sub

    ''' <summary>
    ''' The title dialog is opened without data detail and without line breaks.
    ''' </summary>
    Private Sub btnTitle_Click(sender As Object, e As EventArgs) Handles btnTitle.Click
        If String.IsNullOrEmpty(txtTmp.Text) Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("86638", "请选择模板"))
            Exit Sub
        End If

        Dim desc As String = txtTitle.Text
        If ShowCustomNotice(False, False, desc) = False Then
            Exit Sub
        End If

        txtTitle.Text = desc

    End Sub

    ''' <summary>
    ''' The body dialog allows data detail and line breaks.
    ''' </summary>
    Private Sub btnBody_Click(sender As Object, e As EventArgs) Handles btnBody.Click
        If String.IsNullOrEmpty(txtTmp.Text) Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("86638", "请选择模板"))
            Exit Sub
        End If

        Dim desc As String = txtBody.Text
        If ShowCustomNotice(True, True, desc) = False Then
            Exit Sub
        End If

        txtBody.Text = desc
    End Sub

    ''' <summary>
    ''' desc goes in as the current text and comes back edited; callers copy it into the text box
    ''' only when True is returned.
    ''' </summary>
    Private Function ShowCustomNotice(ByVal showQryDataDetail As Boolean, ByVal hasNewLine As Boolean, ByRef desc As String) As Boolean
        Dim frm As frmDgn_CustomNoticeRmd = New frmDgn_CustomNoticeRmd
        ' Only the first table's fields are offered for insertion, none without a table. The title
        ' passes False, False, and the body passes True, True.
        ShowCustomNotice = frm.ShowAndReturn(showQryDataDetail, hasNewLine, If(m_oRtts Is Nothing OrElse m_oRtts.Count = 0, New ESRtFields, m_oRtts(0).Fields), m_arrSysVarNames, desc)
        frm = Nothing

    End Function

    Private Sub cboRmdTimeUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRmdTimeUnit.SelectedIndexChanged
        ' The picker's visibility is updated only while the unit combo shows, and it shows only
        ' for unit 4, which cmdOk uses as the daily start time.
        If cboRmdTimeUnit.Visible Then
            dtRemindTime0.Visible = (cboRmdTimeUnit.ItemData = 4)
        End If

    End Sub

    Private Sub btnSchedule_Click(sender As Object, e As EventArgs) Handles btnSchedule.Click
        ' Edits the task's schedule, then shows its description, which Valid requires for an
        ' expression trigger.
        SetSchedule(m_oTmpRmd.Task.Schedule, "")
        txtSchedule.Text = m_oTmpRmd.Task.Schedule.Description
    End Sub


End Class
End Namespace
