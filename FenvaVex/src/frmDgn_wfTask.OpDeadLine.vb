' Fills the rule, data-transfer and deadline controls of the workflow task dialog, and keeps the
' enabled state of deadline, reminder, authority, field and prompt controls in step with their
' check boxes and option buttons. ShowAndReturn stores the task, its RtId, task type,
' existing-task list and new flag in form fields before ShowDialog, and InitOp reads m_oWfTask and
' m_sRtId, so the dialog must be opened through it. An in-place text box, txtData, floats over
' column 8 of grdFlds. Its entry is checked against the field type held in column 9 and then
' written back to the row.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices.Marshal
Imports Newtonsoft.Json
Imports ESCore
Imports ESSignPad
Imports System.ComponentModel



Namespace FenvaVex
Partial Friend Class frmDgn_wfTask
    Inherits BaseDialogForm

    ''' <summary>
    ''' Splits every rule of m_sRtId between two check-list grids: Readable and Deadline rules go to
    ''' grdRuleRead, all others to grdRuleWrite. Each row holds the name, a zero-width RuleId column
    ''' and the operation text. Rows whose rule id is among the task's own rules are then ticked.
    ''' </summary>
    Private Sub InitOp()

        Dim rc As Integer
        Dim i As Integer
        Dim ru As CESType_wftRule
        Dim rus As cWftRules

        With grdRuleRead
            .ClearCols()
            .AddCol(LoadResString("R35086"), 250)
            .AddCol("RuleId", 0)
            .AddCol(LoadResString("R35087"), 150)

            .RowCount = 0
            .ChkMultiSelect = True
        End With

        With grdRuleWrite
            .ClearCols()
            .AddCol(LoadResString("R35086"), 250)
            .AddCol("RuleId", 0)
            .AddCol(LoadResString("R35087"), 150)

            .RowCount = 0
            .ChkMultiSelect = True
        End With


        rus = New cWftRules
        rus = m_oRepo.GetAllRules(m_sRtId)

        ' Nothing means the repository call failed, so the error is shown and both grids keep
        ' their columns but have no rows.
        If rus Is Nothing Then
            EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription)
            Exit Sub
        End If

        For i = 0 To rus.Count - 1
            ru = rus.Item(i)
            If ru.RuleType = Enum_RuleType.Readable Or _
                    ru.RuleType = Enum_RuleType.Deadline Then

                grdRuleRead.RowCount = grdRuleRead.RowCount + 1

                ' Rows start unchecked; checks are applied later from the task's rules. Read rows
                ' take operation texts from offset 0, write rows from offset 8.
                grdRuleRead.SetRow(grdRuleRead.RowCount - 1, False, ru.RuleName, ru.RuleId, GetOpDisp(ru.RuleOp))
            Else

                grdRuleWrite.RowCount = grdRuleWrite.RowCount + 1
                grdRuleWrite.SetRow(grdRuleWrite.RowCount - 1, False, ru.RuleName, ru.RuleId, GetOpDisp(ru.RuleOp, 8))
            End If
        Next i

        grdRuleRead.AutoResizeColumns()
        grdRuleWrite.AutoResizeColumns()

        ' The read grid is searched first, so a rule found there is never also ticked in the write
        ' grid. A rule found in neither grid is skipped.
        rus = m_oWfTask.Rules
        For i = 0 To rus.Count - 1
            ru = rus.Item(i)
            rc = grdRuleRead.FindRow(2, ru.RuleId)
            If rc > -1 Then
                grdRuleRead.Checked(rc) = True
            Else
                rc = grdRuleWrite.FindRow(2, ru.RuleId)
                If rc > -1 Then
                    grdRuleWrite.Checked(rc) = True
                End If
            End If
        Next i

        rus = Nothing
    End Sub

    ''' <summary>
    ''' Turns a comma-separated list of operation codes into a comma-separated list of resource
    ''' texts, using resource number 36303 + start + code. For example, op "1,3" with start 0 gives
    ''' the texts of R36304 and R36306, and op "1" with start 8 gives R36312. An empty code counts
    ''' as 0, and a code that is not numeric raises an error from CDbl.
    ''' </summary>
    Private Function GetOpDisp(ByRef op As String, Optional ByVal start As Integer = 0) As String
        Dim arrT() As String = Split(op, ",")
        Dim opDsp As String = ""
        For i As Integer = 0 To UBound(arrT)
            opDsp = opDsp & "," & LoadResString("R" & (36303 + start + CDbl(IIf(arrT(i) = "", 0, arrT(i)))))
        Next i
        ' Each text is added with a leading comma, so the first character is dropped to remove the
        ' extra one.
        If Len(opDsp) > 0 Then
            opDsp = Mid(opDsp, 2)
        End If
        Return opDsp
    End Function

    ''' <summary>
    ''' Loads the data-transfer definitions of rtId into grdTrans, one row per item. Each row holds
    ''' a blank cell, an arrow, the transfer name, the target field name and id, a 0, and the source
    ''' field id. If the repository returns Nothing, the error is shown and the grid is left
    ''' unchanged.
    ''' </summary>
    Private Sub InitDTFlds(ByRef rtId As String)
        Dim i As Integer
        Dim dt As CESType_wftDataTran
        Dim dts As New cWftDataTrans

        dts = m_oRepo.GetDtFlds(rtId)
        If dts Is Nothing Then EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription) : Exit Sub

        ' The row count is set before filling so that SetRow can address rows 0 to Count-1.
        grdTrans.RowCount = dts.Count

        If dts.Count > 0 Then
            With grdTrans
                For i = 0 To dts.Count - 1
                    dt = dts.Item(i)
                    .SetRow(i, "", "-->", dt.DtName, dt.RtfNameTo, dt.RtfIdTo, 0, dt.RtfIdFrom)
                Next i
            End With
        End If
        dts = Nothing
    End Sub

    ''' <summary>
    ''' Fills the deadline and reminder pickers. Unit texts R35061 to R35065 get item data 0 to 4 in
    ''' the first unit box and both remind boxes. The second unit box gets only the last three
    ''' units, with item data 2 to 4.
    ''' </summary>
    Private Sub InitDeadLine()
        Dim i As Integer

        For i = 35061 To 35065
            With _cboDlUnit_0
                .AddItem(i - 35061, LoadResString("R" & i), True)
            End With
            With _cboRemind_0
                .AddItem(i - 35061, LoadResString("R" & i), True)
            End With
            With _cboRemind_1
                .AddItem(i - 35061, LoadResString("R" & i), True)
            End With
        Next i

        _cboDlUnit_0.ItemData = 0

        For i = 35063 To 35065
            With _cboDlUnit_1
                .AddItem(i - 35061, LoadResString("R" & i), True)
            End With
        Next i

        ' Item data 2 is the lowest value this box holds, because it lacks the first two units.
        _cboDlUnit_1.ItemData = 2

        ' A blank weekday entry with data -1 comes first. The seven weekday texts follow with data
        ' 0 to 6.
        With cboDlWk
            .AddItem(-1, " ", True)
            For i = 35066 To 35072
                .AddItem(i - 35066, LoadResString("R" & i), True)
            Next i
        End With
        ' Days 1 to 3 have their own texts. Days 4 to 31 show the number followed by the suffix in
        ' R35076, with data equal to the day.
        With cboDlDay
            .AddItem(1, LoadResString("R35073"), True)
            .AddItem(2, LoadResString("R35074"), True)
            .AddItem(3, LoadResString("R35075"), True)
            For i = 4 To 31
                .AddItem(i, i & LoadResString("R35076"), True)
            Next i
        End With
        dtDlDay.Value = Now()
    End Sub

    ''' <summary>
    ''' Shows txtData over column 8 of the current row. The box is hidden first, so it stays hidden
    ''' whenever any exit condition applies: no rows, auto-commit off, no current row, or a false
    ''' value in column 4 of the row.
    ''' </summary>
    Private Sub grdFlds_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdFlds.CellEnter
        On Error GoTo errH

        txtData.Visible = False

        If grdFlds.RowCount = 0 Then
            Exit Sub
        End If

        If Not m_bAutoCommit Then
            Exit Sub
        End If

        Dim iRow As Integer
        Dim iCol As Integer
        Dim iTop As Integer
        Dim iLeft As Integer

        iRow = grdFlds.CurrentRowIndex
        iCol = grdFlds.CurrentCell.ColumnIndex

        If iRow < 0 Then
            Exit Sub
        End If

        ' Column 4 text must convert to Boolean. If it does not, the error goes to errH and is
        ' reported.
        If CBool(grdFlds.Text(iRow, 4)) = False Then
            Exit Sub
        End If

        iTop = grdFlds.Top
        iLeft = grdFlds.Left

        ' RealColumnIndex maps the displayed column to the column number used by Text. The box is
        ' placed at the grid's own position plus the cell's offset inside the grid.
        If grdFlds.RealColumnIndex(iCol) = 8 Then
            txtData.Text = grdFlds.Text(iRow, 8)
            txtData.Top = iTop + grdFlds.GetCellDisplayRectangle(iCol, iRow, False).Top
            txtData.Left = iLeft + grdFlds.GetCellDisplayRectangle(iCol, iRow, False).Left
            txtData.Visible = True
            txtData.BringToFront()
            Exit Sub
        End If

        Exit Sub
errH:
        EchoError(Err.Number, Err.Description, Text)
    End Sub

    ''' <summary>
    ''' Runs for whichever deadline option became checked and resets every deadline input at once.
    ''' Each option enables only its own inputs. Auto-submit is enabled only when page P3 is in the
    ''' tab control and option 0 is not selected, and it is ticked whenever an option other than 0
    ''' is chosen. The per-option handlers below also set these controls.
    ''' </summary>
    Private Sub optDlType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDlType.CheckedChanged
        If eventSender.Checked Then
            chkAutoSubmit.Enabled = SSTab1.TabPages.Contains(P3) And Not _optDlType_0.Checked

            _txtDlNum_0.Enabled = _optDlType_1.Checked
            _cboDlUnit_0.Enabled = _optDlType_1.Checked
            dtDlDay.Enabled = _optDlType_2.Checked
            dtDlTime.Enabled = _optDlType_2.Checked
            _txtDlNum_1.Enabled = _optDlType_3.Checked
            _cboDlUnit_1.Enabled = _optDlType_3.Checked
            cboDlWk.Enabled = _optDlType_3.Checked
            cboDlDay.Enabled = _optDlType_3.Checked
            dtDlTime1.Enabled = _optDlType_3.Checked
            chkAutoSubmit.Checked = Not _optDlType_0.Checked
        End If
    End Sub

    Private Sub optFlag_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFlag.CheckedChanged

    End Sub

    ''' <summary>
    ''' Reacts only to the button that became checked, not to the one that was cleared in the same
    ''' switch.
    ''' </summary>
    Private Sub optRemind_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRemind.CheckedChanged
        If eventSender.Checked Then
            ChangeRemind()
        End If
    End Sub

    Private Sub ChangeRemind()
        _cboRemind_1.Enabled = _optRemind_1.Checked And _optRemind_1.Enabled
        _cboRemind_1.Enabled = _txtRemind_1.Enabled
    End Sub

    ''' <summary>
    ''' Opens the dialog modally for task. The ByRef task is replaced only on OK, with whatever
    ''' object m_oWfTask holds at that point. The field is cleared afterwards so the form keeps no
    ''' reference to the task between uses.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef task As cWfTask, ByVal bNew As Boolean, ByVal tasksExists As String) As DialogResult
        m_oWfTask = task
        m_sRtId = task.RtId
        m_iTaskType = task.TType

        m_sTasksExists = tasksExists

        m_bNew = bNew

        Dim dr As DialogResult
        dr = Me.ShowDialog()
        If dr = Windows.Forms.DialogResult.OK Then
            task = m_oWfTask
        End If

        m_oWfTask = Nothing

        ShowAndReturn = dr
    End Function

    Private Sub txtData_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtData.TextChanged
        ' The in-place editor's text goes to the current row's auto-commit column (8); none
        ' while the grid has no row (the designer sets the text before it has any).
        If grdFlds.CurrentRow Is Nothing Then Exit Sub
        grdFlds.Text(grdFlds.CurrentRowIndex, 8) = txtData.Text
    End Sub

    ''' <summary>
    ''' For Left, Up and Down, the current entry is validated first, and the move is abandoned if
    ''' validation cancels. Otherwise focus returns to the grid, the current cell moves, and
    ''' CellEnter runs again to reposition the editor. Up and Down only move within the first and
    ''' last rows.
    ''' </summary>
    Private Sub txtData_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtData.KeyDown
        Select Case e.KeyCode
            Case Keys.Left
                Dim vCancel As New CancelEventArgs
                txtData_Validating(txtData, vCancel)
                If vCancel.Cancel Then Exit Sub
                grdFlds.Focus()
                grdFlds.CurrentCell = grdFlds.Rows(grdFlds.CurrentRowIndex).Cells(grdFlds.CurrentCell.ColumnIndex - 1)
                grdFlds_CellEnter(grdFlds, New DataGridViewCellEventArgs(grdFlds.CurrentCell.ColumnIndex, grdFlds.CurrentRowIndex))
            Case Keys.Up
                Dim vCancel As New CancelEventArgs
                txtData_Validating(txtData, vCancel)
                If vCancel.Cancel Then Exit Sub
                grdFlds.Focus()
                If grdFlds.CurrentRowIndex > 0 Then
                    grdFlds.CurrentCell = grdFlds.Rows(grdFlds.CurrentRowIndex - 1).Cells(grdFlds.CurrentCell.ColumnIndex)
                    grdFlds_CellEnter(grdFlds, New DataGridViewCellEventArgs(grdFlds.CurrentCell.ColumnIndex, grdFlds.CurrentRowIndex))
                End If
            Case Keys.Down
                Dim vCancel As New CancelEventArgs
                txtData_Validating(txtData, vCancel)
                If vCancel.Cancel Then Exit Sub
                grdFlds.Focus()
                If grdFlds.CurrentRowIndex < grdFlds.RowCount - 1 Then
                    grdFlds.CurrentCell = grdFlds.Rows(grdFlds.CurrentRowIndex + 1).Cells(grdFlds.CurrentCell.ColumnIndex)
                    grdFlds_CellEnter(grdFlds, New DataGridViewCellEventArgs(grdFlds.CurrentCell.ColumnIndex, grdFlds.CurrentRowIndex))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Cancel is copied into a local variable and written back at EventExitSub, so every path,
    ''' including the error handler, sets eventArgs.Cancel. Empty text always passes.
    ''' </summary>
    Private Sub txtData_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtData.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        On Error GoTo errH

        If txtData.Text = "" Then GoTo EventExitSub

        Dim msg As String
        Dim fldName As String
        Dim fldType As Integer

        ' The field name from column 3 goes into the message. The data type from column 9 picks
        ' the check.
        fldName = grdFlds.Text(grdFlds.CurrentRowIndex, 3)
        fldType = grdFlds.Text(grdFlds.CurrentRowIndex, 9)
        Select Case fldType
            ' For example, "12a" in a Number field fails IsNumeric, shows a message and cancels,
            ' so focus stays in the editor. Order, Economics and unlisted types accept any text.
            Case Enum_DataType.Number
                If IsNumeric(txtData.Text) Then Exit Select
                msg = LoadResString("R27531")
                EchoMsg(ErrorControl.GetErrMsg(msg, fldName, LoadResString("R27532"), True, LoadResString("R14")))
                Cancel = True
            Case Enum_DataType.DateTime
                If IsDate(txtData.Text) Then Exit Select
                msg = LoadResString("R27531")
                EchoMsg(ErrorControl.GetErrMsg(msg, fldName, LoadResString("R27533"), True, LoadResString("R14")))
                Cancel = True
            Case Enum_DataType.Order
            Case Enum_DataType.Economics
        End Select

        GoTo EventExitSub


errH:
        EchoError(Err.Number, Err.Description, Text)
        Cancel = True
EventExitSub:
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Choosing option 0 clears and disables the reminder, since auto-submit is also disabled then.
    ''' Choosing any other option makes the reminder available again.
    ''' </summary>
    Private Sub _optDlType_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optDlType_0.CheckedChanged

        chkAutoSubmit.Enabled = Not _optDlType_0.Checked

        If _optDlType_0.Checked Then
            chkRemind.Checked = False
            chkRemind.Enabled = False
        Else
            chkRemind.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each per-option handler enables its own inputs and auto-submit while its option is checked,
    ''' and disables them again when the option is cleared.
    ''' </summary>
    Private Sub _optDlType_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optDlType_1.CheckedChanged
        _txtDlNum_0.Enabled = _optDlType_1.Checked
        _cboDlUnit_0.Enabled = _optDlType_1.Checked
        chkAutoSubmit.Enabled = _optDlType_1.Checked
    End Sub

    Private Sub _optDlType_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optDlType_2.CheckedChanged
        dtDlDay.Enabled = _optDlType_2.Checked
        dtDlTime.Enabled = _optDlType_2.Checked
        chkAutoSubmit.Enabled = _optDlType_2.Checked
    End Sub

    Private Sub _optDlType_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optDlType_3.CheckedChanged
        _txtDlNum_1.Enabled = _optDlType_3.Checked
        _cboDlUnit_1.Enabled = _optDlType_3.Checked
        cboDlWk.Enabled = _optDlType_3.Checked
        cboDlDay.Enabled = _optDlType_3.Checked
        dtDlTime1.Enabled = _optDlType_3.Checked
        chkAutoSubmit.Enabled = _optDlType_3.Checked
    End Sub

    ''' <summary>
    ''' The second reminder value and unit are enabled only when the reminder is on and option 1 is
    ''' selected. Turning the reminder off also unticks chkIfMsg2, so no message option stays ticked
    ''' in the disabled panel.
    ''' </summary>
    Private Sub chkRemind_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRemind.CheckedChanged
        _txtRemind_0.Enabled = chkRemind.Checked
        _cboRemind_0.Enabled = chkRemind.Checked
        _optRemind_0.Enabled = chkRemind.Checked
        _optRemind_1.Enabled = chkRemind.Checked
        _txtRemind_1.Enabled = chkRemind.Checked And _optRemind_1.Checked
        _cboRemind_1.Enabled = chkRemind.Checked And _optRemind_1.Checked

        panelMessage2.Enabled = chkRemind.Checked

        If Not chkRemind.Checked Then
            chkIfMsg2.Checked = False
        End If
    End Sub

    Private Sub _optRemind_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optRemind_1.CheckedChanged
        _txtRemind_1.Enabled = _optRemind_1.Checked
        _cboRemind_1.Enabled = _optRemind_1.Checked
    End Sub

    ''' <summary>
    ''' Each authority box includes its own Enabled state, so a ticked but disabled box leaves its
    ''' dependent controls disabled. These handlers run only when Checked changes, not when Enabled
    ''' changes.
    ''' </summary>
    Private Sub _chkAuthType_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _chkAuthType_0.CheckedChanged
        cmdSelectJob.Enabled = _chkAuthType_0.Checked And _chkAuthType_0.Enabled
        txtRoleNames.Enabled = cmdSelectJob.Enabled
    End Sub

    Private Sub _chkAuthType_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _chkAuthType_1.CheckedChanged
        cboActorType.Enabled = _chkAuthType_1.Checked And _chkAuthType_1.Enabled
        _chkRelation_0.Enabled = cboActorType.Enabled
        _chkRelation_1.Enabled = cboActorType.Enabled
        _chkRelation_2.Enabled = cboActorType.Enabled
        _chkRelation_3.Enabled = cboActorType.Enabled
    End Sub

    Private Sub _chkAuthType_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _chkAuthType_2.CheckedChanged
        CboMean.Enabled = _chkAuthType_2.Checked And _chkAuthType_2.Enabled
        cboFlds.Enabled = CboMean.Enabled
        txtFlds.Enabled = CboMean.Enabled
        cmdFlds.Enabled = CboMean.Enabled

    End Sub


    Private Sub chkSavePrompt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSavePrompt.CheckedChanged
        cmdSelPrompt.Enabled = chkSavePrompt.Checked
        txtSavePrompt.Enabled = cmdSelPrompt.Enabled
    End Sub

    ''' <summary>
    ''' Option 4 turns on the field picker and auto-submit. Clearing option 4 turns both off.
    ''' </summary>
    Private Sub _optDlType_4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optDlType_4.CheckedChanged
        If _optDlType_4.Checked Then
            cboDlFld.Enabled = True
            chkAutoSubmit.Enabled = True
        Else
            cboDlFld.Enabled = False
            chkAutoSubmit.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Passes the current field selection to the field dialog as a comma-separated id list. The
    ''' list comes from txtFlds when several fields are shown, or from the cboFlds item data when
    ''' one is shown.
    ''' </summary>
    Private Sub cmdFlds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFlds.Click
        Dim dlg As New frmDgn_SelectFields
        Dim arrT() As String
        Dim i As Integer

        Dim s As String = ""

        Dim f As String = ""

        If txtFlds.Visible Then
            f = RtfNamesToRtfIds()
        ElseIf cboFlds.Visible Then
            f = cboFlds.ItemData
        End If

        ' After OK, the value of f decides the display. With several ids, txtFlds shows
        ' "DtName.RtfName" for each id, for example "5,7" gives two entries. With one id, cboFlds
        ' selects it. With none, the combo is reset to 0.
        If dlg.ShowAndReturn(m_oWftFlds, f) = Windows.Forms.DialogResult.OK Then
            If f <> "" Then
                arrT = Split(f, ",")
                If UBound(arrT) <> 0 Then
                    cboFlds.Visible = False
                    txtFlds.Visible = True
                    For i = 0 To UBound(arrT)
                        AppItemToList(m_oWftFlds.ItemById(CInt(arrT(i))).DtName & "." & m_oWftFlds.ItemById(CInt(arrT(i))).RtfName, s, ",")
                    Next i
                    txtFlds.Text = s
                Else
                    txtFlds.Visible = False
                    txtFlds.Text = ""
                    cboFlds.Visible = True
                    cboFlds.ItemData = f
                End If
            Else
                txtFlds.Text = ""
                txtFlds.Visible = False
                cboFlds.Visible = True
                cboFlds.ItemData = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reverses the txtFlds text: each "DtName.RtfName" entry is matched to the first field with
    ''' both names equal, and that field's RtfId is appended. Entries with no match are dropped. An
    ''' entry without a dot raises an index error, which is reported, and the function then returns
    ''' Nothing.
    ''' </summary>
    Private Function RtfNamesToRtfIds() As String
        On Error GoTo errH

        If txtFlds.Text = "" Then Return ""

        Dim arrT() As String
        Dim i As Integer, j As Integer

        Dim flgId() As String

        Dim s As String = ""

        arrT = Split(txtFlds.Text, ",")
        For i = 0 To UBound(arrT)
            flgId = Split(arrT(i), ".")
            For j = 0 To m_oWftFlds.Count - 1
                If flgId(0) = m_oWftFlds.Item(j).DtName AndAlso flgId(1) = m_oWftFlds.Item(j).RtfName Then
                    AppItemToList(m_oWftFlds.Item(j).RtfId, s, ",")
                    Exit For
                End If
            Next j
        Next i
        RtfNamesToRtfIds = s
        Exit Function
errH:
        EchoError(Err.Number, Err.Description, Text)
    End Function


    ''' <summary>
    ''' Enables the first message panel and marks tree node N1 with " √" while the box is ticked.
    ''' The node text is rebuilt from m_arrNotices(1), so repeated toggles never stack marks. The
    ''' node may be absent, in which case the text is not changed.
    ''' </summary>
    Private Sub chkIfMsg1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfMsg1.CheckedChanged
        PanelTodo1.Enabled = chkIfMsg1.Checked

        If tv.Nodes("N1") Is Nothing Then
            Exit Sub
        End If
        tv.Nodes("N1").Text = m_arrNotices(1) & IIf(chkIfMsg1.Checked, " √", "")
    End Sub


End Class
End Namespace
