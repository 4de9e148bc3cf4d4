' Validates and loads the workflow task design dialog. On load the form connects its repository,
' and InitLoad fills the task-type list and builds the tab pages for the task's type. For an
' existing task, Edit then copies the saved task into the controls; for a new task only the name
' is filled. ValidInput checks the pages in a fixed order: general (P0), authority (P1), then
' deadline and reminder (P2). The first failed check shows a message, switches to its tab, focuses
' the control at fault and returns False. InitLoad must run before Edit, because Edit writes into
' grid rows and lists that InitLoad creates.
Namespace FenvaVex

Partial Friend Class frmDgn_wfTask
    Inherits BaseDialogForm

    ''' <summary>
    ''' Returns True only when every check passes. Each check follows the same pattern: show the
    ''' message, select the tab, focus the control, return False. The checks run in order, so only
    ''' the first problem is reported, and later checks may read state that earlier ones have
    ''' already accepted.
    ''' </summary>
    Private Function ValidInput() As Boolean
        Dim oState As CESEnum_wfdlType
        Dim bChk As Boolean
        Dim l_dtRadio As Date, l_dtTemp As Date
        Dim iIndex As Integer
        Dim iCheckCount As Integer

        Dim iValue As Integer
        Dim sTaskList As String
        Dim bExist As Boolean
        Dim rowIndex As Integer

        iCheckCount = 0

        ' The name is compared after ClearSpecChar. A name made only of characters that
        ' ClearSpecChar removes therefore counts as empty.
        If PubFunc.ClearSpecChar(Me.txtTaskName.Text) = "" Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R35088"), True, ResourceControl.LoadResString("R14"))
            SSTab1.SelectedTab = P0
            Me.txtTaskName.Focus()
            ValidInput = False
            Exit Function
        End If

        If PubFunc.HasSpecialChar(Me.txtTaskName.Text) Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R60402", "任务名称中不能含有特殊字符。"), True, ResourceControl.LoadResString("R14"))
            SSTab1.SelectedTab = P0
            Me.txtTaskName.Focus()
            ValidInput = False
            Exit Function
        End If

        ' Wrapping the list in commas makes the search match whole entries only. With
        ' m_sTasksExists = "A,AB", sTaskList is ",A,AB,". The name "A" finds ",A," and is
        ' rejected; the name "B" looks for ",B," and is accepted even though "AB" contains it. The
        ' compare argument 0 makes the match binary, so it is case-sensitive.
        sTaskList = "," & m_sTasksExists & ","
        If InStr(1, sTaskList, "," & PubFunc.ClearSpecChar(Me.txtTaskName.Text) & ",", 0) > 0 Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R35089"), True, ResourceControl.LoadResString("R14"))
            SSTab1.SelectedTab = P0
            Me.txtTaskName.Focus()
            ValidInput = False
            Exit Function
        End If

        ' Data transfer tasks need both a procedure and a transfer target.
        If Me.cboTaskType.ItemData = CESEnum_wfTaskType.cesDataTranTask Then

            If String.IsNullOrEmpty(Me.txtTransProc.Text.Trim()) Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R35091"), True, ResourceControl.LoadResString("R14"))
                SSTab1.SelectedTab = P0
                Me.btnSelectProc.Focus()
                ValidInput = False
                Exit Function
            End If

            ' A target ItemData of zero or below counts as no selection.
            If IsNothing(Me.cboTransTask.ItemData) Or Me.cboTransTask.ItemData <= 0 Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R35092"), True, ResourceControl.LoadResString("R14"))
                SSTab1.SelectedTab = P0
                Me.cboTransTask.Focus()
                ValidInput = False
                Exit Function
            End If

        End If

        ' Authority checks are skipped for send-off tasks. They are also skipped when the
        ' authority type is ceNoAuth.
        If Me.cboTaskType.ItemData <> CESEnum_wfTaskType.ceSendOff Then
            iIndex = 0
            If Me.cboAuthType.ItemData <> CESEnum_wfAuthType.ceNoAuth Then
                ' Walks the authority enum values as integers and maps each one to its checkbox.
                ' iCheckCount counts the ticked boxes, so at least one must be ticked once
                ' authority is required.
                For iValue = CESEnum_wfAuthType.ceRoleAuth To CESEnum_wfAuthType.ceUserAuth
                    Select Case iValue
                        Case CESEnum_wfAuthType.ceRoleAuth
                            bChk = Me._chkAuthType_0.Checked
                        Case CESEnum_wfAuthType.ceDeptAuth
                            bChk = Me._chkAuthType_1.Checked
                        Case CESEnum_wfAuthType.ceFieldAuth
                            bChk = Me._chkAuthType_2.Checked
                        Case CESEnum_wfAuthType.ceUserAuth
                            bChk = Me._chkAuthType_3.Checked
                    End Select
                    If bChk Then
                        iCheckCount = iCheckCount + 1
                        If iValue = CESEnum_wfAuthType.ceRoleAuth Then
                            If Trim(Me.txtRoleNames.Text) = "" Then
                                ErrorControl.EchoMsg(ResourceControl.LoadResString("R35090"), True, ResourceControl.LoadResString("R14"))
                                SSTab1.SelectedTab = P1
                                Me.cmdSelectJob.Focus()
                                ValidInput = False
                                Exit Function
                            End If
                        End If

                        ' Department authority needs an actor type; an ItemData below zero means
                        ' nothing is chosen.
                        If iValue = CESEnum_wfAuthType.ceDeptAuth And (IsNothing(Me.cboActorType.ItemData()) Or Me.cboActorType.ItemData < 0) Then
                            ErrorControl.EchoMsg(ResourceControl.LoadResString("R35093"), True, ResourceControl.LoadResString("R14"))
                            SSTab1.SelectedTab = P1
                            Me.cboActorType.Focus()
                            ValidInput = False
                            Exit Function
                        End If

                        If iValue = CESEnum_wfAuthType.ceFieldAuth Then
                            ' Field authority accepts either typed field text in txtFlds or a
                            ' selection in cboFlds. Only when both are missing does it fail. A
                            ' meaning in CboMean is always required.
                            If Me.txtFlds.Text = "" AndAlso (IsNothing(Me.cboFlds.ItemData) Or Me.cboFlds.ItemData < 0) Then
                                ErrorControl.EchoMsg(ResourceControl.LoadResString("R35094"), True, ResourceControl.LoadResString("R14"))
                                SSTab1.SelectedTab = P1
                                Me.cboFlds.Focus()
                                ValidInput = False
                                Exit Function
                            End If
                            If (IsNothing(Me.CboMean.ItemData) Or Me.CboMean.ItemData < 0) Then
                                ErrorControl.EchoMsg(ResourceControl.LoadResString("R35095"), True, ResourceControl.LoadResString("R14"))
                                SSTab1.SelectedTab = P1
                                Me.CboMean.Focus()
                                ValidInput = False
                                Exit Function
                            End If
                        End If

                        If iValue = CESEnum_wfAuthType.ceUserAuth Then
                            If String.IsNullOrEmpty(Me.txtUserName.Text.Trim) Then
                                ErrorControl.EchoMsg(ResourceControl.LoadResString("R60404", "请选择执行任务的用户"), True, ResourceControl.LoadResString("R14"))
                                SSTab1.SelectedTab = P1
                                Me.btnSelectUser.Focus()
                                ValidInput = False
                                Exit Function
                            End If
                        End If
                    End If
                Next
                ' Reached only when authority is required and none of the four boxes is ticked.
                If iCheckCount = 0 Then
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R35097"), True, ResourceControl.LoadResString("R14"))
                    SSTab1.SelectedTab = P1
                    ValidInput = False
                    Exit Function
                End If
            End If
        End If

        ' Deadline and reminder checks do not apply to data transfer tasks. The checked option
        ' button decides which deadline mode is validated.
        If Me.cboTaskType.ItemData <> CESEnum_wfTaskType.cesDataTranTask Then
            If Me._optDlType_0.Checked Then
                oState = CESEnum_wfdlType.cesDefDead
            ElseIf Me._optDlType_1.Checked Then
                oState = CESEnum_wfdlType.cesDayDead
            ElseIf Me._optDlType_2.Checked = True Then
                oState = CESEnum_wfdlType.cesBizTimeDead
            ElseIf Me._optDlType_3.Checked = True Then
                oState = CESEnum_wfdlType.cesNaᅢveTimeDead
            End If

            Select Case oState
                Case CESEnum_wfdlType.cesDayDead
                    ' Each number field is checked in four steps: not empty, numeric, greater than
                    ' zero, and a unit chosen. IsNumeric accepts decimals, and CInt then rounds
                    ' them. So "1.5" becomes 2 and passes, while "0.4" becomes 0 and fails the "<=
                    ' 0" test.
                    If PubFunc.ClearSpecChar(Me._txtDlNum_0.Text) = "" Then
                        ErrorControl.EchoMsg(ResourceControl.LoadResString("R34995"), True, ResourceControl.LoadResString("R14"))
                        SSTab1.SelectedTab = P2
                        Me._txtDlNum_0.Focus()
                        ValidInput = False
                        Exit Function
                    End If
                    If Not IsNumeric(PubFunc.ClearSpecChar(Me._txtDlNum_0.Text)) Then
                        ErrorControl.EchoMsg(ResourceControl.LoadResString("R34994"), True, ResourceControl.LoadResString("R14"))
                        SSTab1.SelectedTab = P2
                        Me._txtDlNum_0.Focus()
                        ValidInput = False
                        Exit Function
                    End If
                    If CInt(PubFunc.ClearSpecChar(Me._txtDlNum_0.Text)) <= 0 Then
                        ErrorControl.EchoMsg(ResourceControl.LoadResString("R34987"), True, ResourceControl.LoadResString("R14"))
                        SSTab1.SelectedTab = P2
                        Me._txtDlNum_0.Focus()
                        ValidInput = False
                        Exit Function
                    End If
                    If IsNothing(Me._cboDlUnit_0.ItemData) Or Me._cboDlUnit_0.ItemData < 0 Then
                        ErrorControl.EchoMsg(ResourceControl.LoadResString("R34993"), True, ResourceControl.LoadResString("R14"))
                        SSTab1.SelectedTab = P2
                        Me._cboDlUnit_0.Focus()
                        ValidInput = False
                        Exit Function
                    End If
                    '核查截止时间，T7738
                Case CESEnum_wfdlType.cesBizTimeDead
                    ' Builds the deadline moment from the date picker plus the time of day from
                    ' dtDlTime, by adding their OLE Automation values. The time part is a fraction
                    ' of a day: 18:00 gives 0.75, so a date worth 45000 becomes 45000.75. The
                    ' result must be strictly later than Now.
                    l_dtRadio = Me.dtDlDay.Value
                    l_dtTemp = TimeSerial(Hour(dtDlTime.Value), Minute(dtDlTime.Value), Second(dtDlTime.Value))
                    If System.DateTime.FromOADate(l_dtRadio.ToOADate + l_dtTemp.ToOADate) <= Now Then
                        ErrorControl.EchoMsg(ResourceControl.LoadResString("R34992"), True, ResourceControl.LoadResString("R14"))
                        SSTab1.SelectedTab = P2
                        Me.dtDlDay.Focus()
                        ValidInput = False
                        Exit Function
                    End If
                Case CESEnum_wfdlType.cesNaᅢveTimeDead
                    ' The relative deadline uses the second number and unit controls, with the
                    ' same four-step check as the day deadline.
                    If PubFunc.ClearSpecChar(Me._txtDlNum_1.Text) = "" Then
                        ErrorControl.EchoMsg(ResourceControl.LoadResString("R34995"), True, ResourceControl.LoadResString("R14"))
                        SSTab1.SelectedTab = P2
                        Me._txtDlNum_1.Focus()
                        ValidInput = False
                        Exit Function
                    End If

                    If Not IsNumeric(PubFunc.ClearSpecChar(Me._txtDlNum_1.Text)) Then
                        ErrorControl.EchoMsg(ResourceControl.LoadResString("R34994"), True, ResourceControl.LoadResString("R14"))
                        SSTab1.SelectedTab = P2
                        Me._txtDlNum_1.Focus()
                        ValidInput = False
                        Exit Function
                    End If

                    If CInt(PubFunc.ClearSpecChar(Me._txtDlNum_1.Text)) <= 0 Then
                        ErrorControl.EchoMsg(ResourceControl.LoadResString("R34987"), True, ResourceControl.LoadResString("R14"))
                        SSTab1.SelectedTab = P2
                        Me._txtDlNum_1.Focus()
                        ValidInput = False
                        Exit Function
                    End If

                    If IsNothing(Me._cboDlUnit_1.ItemData) Or Me._cboDlUnit_1.ItemData < 0 Then
                        ErrorControl.EchoMsg(ResourceControl.LoadResString("R34993"), True, ResourceControl.LoadResString("R14"))
                        SSTab1.SelectedTab = P2
                        Me._cboDlUnit_1.Focus()
                        ValidInput = False
                        Exit Function
                    End If

                    ' Day and week units also need a specific day from cboDlDay or cboDlWk, and
                    ' both use the same message. Any other unit needs no extra choice.
                    Select Case Me._cboDlUnit_1.ItemData
                        Case CESEnum_wftimeUnit.cesDay
                            If IsNothing(Me.cboDlDay.ItemData) Or Me.cboDlDay.ItemData < 0 Then
                                ErrorControl.EchoMsg(ResourceControl.LoadResString("R34991"), True, ResourceControl.LoadResString("R14"))
                                SSTab1.SelectedTab = P2
                                Me.cboDlDay.Focus()
                                ValidInput = False
                                Exit Function
                            End If
                        Case CESEnum_wftimeUnit.cesWeek
                            If IsNothing(Me.cboDlWk.ItemData) Or Me.cboDlWk.ItemData < 0 Then
                                ErrorControl.EchoMsg(ResourceControl.LoadResString("R34991"), True, ResourceControl.LoadResString("R14"))
                                SSTab1.SelectedTab = P2
                                Me.cboDlWk.Focus()
                                ValidInput = False
                                Exit Function
                            End If
                    End Select
            End Select

            ' Reminder fields are checked only when reminders are on. The second reminder pair is
            ' checked only when _optRemind_1 is selected.
            If Me.chkRemind.Checked Then
                If PubFunc.ClearSpecChar(Me._txtRemind_0.Text) = "" Then
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R34990"), True, ResourceControl.LoadResString("R14"))
                    SSTab1.SelectedTab = P2
                    Me._txtRemind_0.Focus()
                    ValidInput = False
                    Exit Function
                End If

                If Not IsNumeric(PubFunc.ClearSpecChar(Me._txtRemind_0.Text)) Then
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R34994"), True, ResourceControl.LoadResString("R14"))
                    SSTab1.SelectedTab = P2
                    Me._txtRemind_0.Focus()
                    ValidInput = False
                    Exit Function
                End If

                If CInt(PubFunc.ClearSpecChar(Me._txtRemind_0.Text)) <= 0 Then
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R34987"), True, ResourceControl.LoadResString("R14"))
                    SSTab1.SelectedTab = P2
                    Me._txtRemind_0.Focus()
                    ValidInput = False
                    Exit Function
                End If

                If IsNothing(Me._cboRemind_0.ItemData) Or Me._cboRemind_0.ItemData < 0 Then
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R34989"), True, ResourceControl.LoadResString("R14"))
                    SSTab1.SelectedTab = P2
                    Me._cboRemind_0.Focus()
                    ValidInput = False
                    Exit Function
                End If

                If Me._optRemind_1.Checked Then
                    If PubFunc.ClearSpecChar(Me._txtRemind_1.Text) = "" Then
                        ErrorControl.EchoMsg(ResourceControl.LoadResString("R34988"), True, ResourceControl.LoadResString("R14"))
                        SSTab1.SelectedTab = P2
                        Me._txtRemind_1.Focus()
                        ValidInput = False
                        Exit Function
                    End If

                    If Not IsNumeric(PubFunc.ClearSpecChar(Me._txtRemind_1.Text)) Then
                        ErrorControl.EchoMsg(ResourceControl.LoadResString("R34994"), True, ResourceControl.LoadResString("R14"))
                        SSTab1.SelectedTab = P2
                        Me._txtRemind_1.Focus()
                        ValidInput = False
                        Exit Function
                    End If

                    If CInt(PubFunc.ClearSpecChar(Me._txtRemind_1.Text)) <= 0 Then
                        ErrorControl.EchoMsg(ResourceControl.LoadResString("R34987"), True, ResourceControl.LoadResString("R14"))
                        SSTab1.SelectedTab = P2
                        Me._txtRemind_1.Focus()
                        ValidInput = False
                        Exit Function
                    End If
                    If IsNothing(Me._cboRemind_1.ItemData) Or Me._cboRemind_1.ItemData < 0 Then
                        ErrorControl.EchoMsg(ResourceControl.LoadResString("R34989"), True, ResourceControl.LoadResString("R14"))
                        SSTab1.SelectedTab = P2
                        Me._cboRemind_1.Focus()
                        ValidInput = False
                        Exit Function
                    End If

                End If
            End If
        End If

        ' This check reads the task object's TType, not the combo box. It passes when at least one
        ' grid row has a column 1 value that is neither empty nor "0". Column 1 is filled by
        ' EditDataTrans. Unlike the checks above, a failure here does not switch tabs or move the
        ' focus.
        If m_oWfTask.TType = CESEnum_wfTaskType.cesDataTranTask Then
            bExist = False
            For rowIndex = 0 To Me.grdTrans.RowCount - 1
                If Me.grdTrans.Text(rowIndex, 1) <> "0" AndAlso Me.grdTrans.Text(rowIndex, 1) <> "" Then
                    bExist = True
                End If
            Next
            If bExist = False Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R60403", vbTab & "转填字段不能为空"), True, ResourceControl.LoadResString("R14"))
                ValidInput = False
                Exit Function
            End If
        End If

        ' This message is shown as a warning only. Execution falls through, and the function still
        ' returns True.
        If Me._optFlag_1.Checked And Me.chkTempSave.Checked Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R24580", "会签式任务不允许暂存"), True, ResourceControl.LoadResString("R14"))
        End If

        ValidInput = True
    End Function

    ''' <summary>
    ''' Sets Cancel before closing, so a caller reading DialogResult sees the dialog as cancelled.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the system-variable picker and inserts the returned text at the caret in
    ''' txtSavePrompt. Nothing changes if the returned string is empty.
    ''' </summary>
    Private Sub cmdSelPrompt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelPrompt.Click

        Dim frmSelSysVar As New frmDgn_SelSysVar()
        Dim strPrompt As String
        Dim iIndex As Integer

        strPrompt = ""
        frmSelSysVar.ShowAndReturn(strPrompt)

        If strPrompt <> "" Then

            iIndex = Me.txtSavePrompt.SelectionStart

            ' Splices the text at the caret. With text "abcd", SelectionStart 2 and prompt "X":
            ' Left gives "ab", Mid from position 3 gives "cd", and the result is "abXcd".
            Me.txtSavePrompt.Text = Strings.Left(Me.txtSavePrompt.Text, iIndex) & strPrompt & Mid(Me.txtSavePrompt.Text, iIndex + 1)

        End If

        frmSelSysVar = Nothing

    End Sub

    ''' <summary>
    ''' Connects the repository again each time the form is activated, not only on first load.
    ''' </summary>
    Private Sub frmDgn_wfTask_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Me.m_oRepo.Connect(ModUIPubDef.g_newConnState, "", "")
    End Sub

    ''' <summary>
    ''' Runs the load steps in a fixed order: connect, build the controls, load the system variable
    ''' list, fill from the task, then set up notices and the first tab. Any exception is reported
    ''' through ErrorControl, and the form stays open with whatever state was built before the
    ''' failure.
    ''' </summary>
    Private Sub frmDgn_wfTask_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Me.m_oRepo.Connect(ModUIPubDef.g_newConnState, "", "")

            Call InitLoad()
            Dim strSysTmpObj As String
            strSysTmpObj = ResourceControl.LoadResString("R34985")
            ' m_arrSysVar holds the comma-separated entries of resource R34985, split with binary
            ' comparison.
            m_arrSysVar = Split(strSysTmpObj, ",", , CompareMethod.Binary)

            If Not m_bNew Then
                Call Edit()
            Else
                Me.txtTaskName.Text = m_oWfTask.TName
            End If

            Call InitNotices()
            Me.SSTab1.SelectedIndex = 0
            ' The reminder panel starts enabled only when the reminder box is ticked, whether the
            ' tick came from Edit or from the control's default.
            If chkRemind.Checked Then
                Me.panelMessage2.Enabled = True
            Else
                Me.panelMessage2.Enabled = False
            End If

            ' The six default buttons are wired here rather than through Handles. Their handlers
            ' therefore become active only after the rest of the load has succeeded.
            AddHandler Me.cmdDefault1.Click, AddressOf cmdDefault1_Click
            AddHandler Me.cmdDefault2.Click, AddressOf cmdDefault2_Click
            AddHandler Me.cmdDefault3.Click, AddressOf cmdDefault3_Click
            AddHandler Me.cmdDefault4.Click, AddressOf cmdDefault4_Click
            AddHandler Me.cmdDefault5.Click, AddressOf cmdDefault5_Click
            AddHandler Me.cmdDefault6.Click, AddressOf cmdDefault6_Click
        Catch ex As Exception
            ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the controls for an existing task. It calls the same sections that InitLoad built for
    ''' the task type. Data transfer tasks fill authority, procedure and transfer mapping. Other
    ''' tasks fill the deadline, plus authority for normal tasks only.
    ''' </summary>
    Private Sub Edit()

        Call EditGeneral()

        If Me.m_iTaskType = CESEnum_wfTaskType.cesDataTranTask Then
            Call EditAuth()
            Call EditProc()
            Call EditDataTrans()
        Else
            Call EditDeadLine()
            If m_iTaskType = CESEnum_wfTaskType.cesNormalTask Then
                Call EditAuth()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies each saved transfer mapping into the grid row whose column 5 equals the mapping's
    ''' target id. Mappings with no matching row are skipped. Column 1 shows "source table.source
    ''' field", column 7 holds the source id, and column 6 holds "True" or "False" depending on
    ''' whether IfIndex is nonzero.
    ''' </summary>
    Private Sub EditDataTrans()
        Dim i As Integer
        Dim oDataTran As CESType_wftDataTran
        Dim iRowIndex As Integer

        For i = 0 To Me.m_oWfTask.DataTrans.Count - 1
            oDataTran = Me.m_oWfTask.DataTrans.Item(i)
            iRowIndex = Me.grdTrans.FindRow(5, oDataTran.RtfIdTo, 0)
            If iRowIndex < 0 Then Continue For

            Me.grdTrans.Text(iRowIndex, 1) = oDataTran.DtNameFrom & "." & oDataTran.RtfNameFrom
            Me.grdTrans.Text(iRowIndex, 7) = CStr(oDataTran.RtfIdFrom)
            Me.grdTrans.Text(iRowIndex, 6) = CStr(oDataTran.IfIndex <> 0)
        Next i
    End Sub

    ''' <summary>
    ''' Offers only the task types that match m_iTaskType. A data transfer task lists only that
    ''' type; any other task lists normal and send-off. The type is then selected through ItemData,
    ''' so the combo box starts on the form's own type.
    ''' </summary>
    Private Sub InitLoad()
        If Me.m_iTaskType = CESEnum_wfTaskType.cesDataTranTask Then
            Me.cboTaskType.AddItem(CInt(CESEnum_wfTaskType.cesDataTranTask), ResourceControl.LoadResString("R35052"), True)
            Call InitAuth()
            Call InitDataTran()
        Else
            Me.cboTaskType.AddItem(CInt(CESEnum_wfTaskType.cesNormalTask), ResourceControl.LoadResString("R35050"), True)
            Me.cboTaskType.AddItem(CInt(CESEnum_wfTaskType.ceSendOff), ResourceControl.LoadResString("R35051"), True)
            Call InitDeadLine()
            If Me.m_iTaskType = CESEnum_wfTaskType.cesNormalTask Then
                Call InitAuth()
            End If
            Call InitFld()
            Call InitOp()
        End If

        ' Binds the search box to the field grid and hides its result area until a search is made.
        Me.uo_EffectSearchBox.Grid = Me.grdFlds
        Me.uo_EffectSearchBox.HideResult()

        Me.cboTaskType.ItemData = m_iTaskType

        ' Reads the template identified by m_sRtId through a separate repository connection. The
        ' print-read box is enabled only when that template allows workflow print-read.
        Dim SelectTmp As cTmp
        Dim oTmpRepo As New cTmpRepo()
        oTmpRepo.Connect(ModUIPubDef.g_newConnState, "", "")

        SelectTmp = oTmpRepo.GetOne(m_sRtId, CESEnum_KeyName.cesId, False)

        Me.chkPrintRead.Enabled = SelectTmp.Prop.UseWfPrintRead
    End Sub

    ''' <summary>
    ''' Copies the task's general properties into the first tab.
    ''' </summary>
    Private Sub EditGeneral()
        With Me.m_oWfTask
            Me.txtTaskName.Text = .TName
            Me.chkReadOnly.Checked = .IfReadOnly
            Me.chkSendBack.Checked = .CanReturn
            Me.rdoSender.Checked = .ReturnType = CESEnum_wfTaskReturnType.ceSender
            Me.rdoStarter.Checked = .ReturnType = CESEnum_wfTaskReturnType.ceStarter
            ' Read-only tasks show an empty save caption and save prompt. The two checkboxes below
            ' still reflect whether the stored caption and prompt are non-empty.
            Me.txtSaveCaption.Text = IIf(.IfReadOnly, "", .SaveCaption)
            Me.txtSavePrompt.Text = GetSavePrompt(IIf(.IfReadOnly, "", .SavePrompt), True)
            Me.chkSaveCaption.Checked = (.SaveCaption <> "")
            Me.chkSavePrompt.Checked = (.SavePrompt <> "")
            Me.chkQuickOpen.Checked = .QuickOpen
            Me.chkCommitByData.Checked = .CommitByData
            Me.chkLogout.Checked = .LogoutAfterCommit
            Me.chkSaveRetData.Checked = .SaveRetData
            Me.chkBackData.Checked = .BackData
            ' The checkbox is the inverse of the stored flag: NoTempSave = True leaves temporary
            ' save unticked.
            Me.chkTempSave.Checked = Not .NoTempSave
            Me.chkPrint.Checked = .PrtEnabled
            Me.chkPrintRead.Checked = .PrtReadEnabled
            Me.chkBatchDealWi.Checked = .CanBatchDealWi
            Me.chkSubmitByMail.Checked = .SubmitByMail
            Me.chkOtherVisible.Checked = .OtherVisible

        End With
    End Sub

End Class
End Namespace
