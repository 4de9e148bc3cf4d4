' Copies the settings entered in this workflow-task dialog into the shared task object m_oWfTask,
' then closes the dialog with an OK result. After validation the OK handler sets the scalar
' properties and empties the data-transfer and joint-condition lists. It then calls helpers that
' rebuild the authorization, either the data-transfer mappings for transform-data tasks or the
' deadline, fields, rules and notices for the other types. The helpers return nothing and write
' straight into collections owned by m_oWfTask. They have no error handlers of their own, so their
' errors surface in the OK handler.
Namespace FenvaVex
Partial Friend Class frmDgn_wfTask
    Inherits BaseDialogForm

#Region "  OK button"

    Private Sub CmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdOk.Click

        ' Any error here or in a helper jumps to lErr, which reports it and exits before
        ' DialogResult is set, so the dialog stays open; writes already made to m_oWfTask are not
        ' undone.
        On Error GoTo lErr

        ' Validation comes first, so rejected input leaves the task object untouched.
        If Not ValidInput() Then Exit Sub

        With m_oWfTask
            .TName = PubFunc.ClearSpecChar(txtTaskName.Text)
            .TType = cboTaskType.ItemData
            .RtId = m_sRtId

            ' If the box is enabled and checked but neither radio button is selected, ReturnType
            ' keeps its previous value.
            If chkSendBack.Enabled AndAlso chkSendBack.Checked Then
                If rdoSender.Checked = True Then
                    .ReturnType = CESEnum_wfTaskReturnType.wfReturnToSender
                ElseIf rdoStarter.Checked = True Then
                    .ReturnType = CESEnum_wfTaskReturnType.wfReturnToStarter
                End If
            Else
                .ReturnType = CESEnum_wfTaskReturnType.wfReturnNone
            End If

            ' The read-only flag is set before the lines that depend on it: a read-only task gets
            ' an empty save caption and save prompt, and never logs out after commit.
            .IfReadOnly = chkReadOnly.Enabled And chkReadOnly.Checked
            ' IIf evaluates every argument, so on the next line GetSavePrompt runs even when the
            ' task is read-only or the box is unchecked; its result is then discarded.
            .SaveCaption = IIf(.IfReadOnly, "", IIf(chkSaveCaption.Checked, txtSaveCaption.Text, ""))
            .SavePrompt = IIf(.IfReadOnly, "", IIf(chkSavePrompt.Checked, GetSavePrompt(txtSavePrompt.Text, False), ""))

            .CommitByData = chkCommitByData.Enabled And chkCommitByData.Checked
            .LogoutAfterCommit = Not .IfReadOnly And chkLogout.Checked

            ' SaveRetData is gated by the task's CanReturn property, not by the checkbox's Enabled
            ' state like its neighbours.
            .SaveRetData = .CanReturn And chkSaveRetData.Checked
            .BackData = chkBackData.Enabled And chkBackData.Checked

            ' The flag is stored inverted: a checked box means temporary saving is allowed.
            .NoTempSave = Not chkTempSave.Checked
            .PrtEnabled = chkPrint.Checked
            .PrtReadEnabled = chkPrintRead.Checked
            .CanBatchDealWi = chkBatchDealWi.Checked
            .SubmitByMail = chkSubmitByMail.Checked
            .OtherVisible = chkOtherVisible.Checked
            .TDesc = ""

            ' clear lists
            .DataTrans.Clear()
            ' The caller empties DataTrans itself, so a non-transform task always ends with no
            ' data transfers, and a transform task with an empty grid also ends with none.
            .JointConds.Clear()


            ' Marking tasks skip AddAuths, so their Auth object keeps whatever it already held.
            If .TType <> CESEnum_wfTaskType.wfTaskTypeMarking Then
                AddAuths()
            End If
            ' If none of the three options is checked, Flag keeps its previous value.
            If _optFlag_0.Checked Then
                .Flag = CESEnum_wftaskCoManner.wfTaskNotCollaborative
            ElseIf _optFlag_1.Checked Then
                .Flag = CESEnum_wftaskCoManner.wfTaskCollaborativeSimple
            ElseIf _optFlag_2.Checked Then
                .Flag = CESEnum_wftaskCoManner.wfTaskCollaborativeSequence
            End If

            ' for dataTrans
            If .TType = CESEnum_wfTaskType.wfTaskTypeTransFormData Then
                AddDataTrans()
                ' CInt throws on an empty or non-numeric Tag, which sends control to lErr.
                .PIdNew = CInt(txtTransProc.Tag)
                .TIdNew = cboTransTask.ItemData
                .QuickOpen = chkQuickOpen.Checked
            Else
                ' Rules and Notices are cleared inside their own helpers, which run only on this
                ' branch.
                AddDeadLine()
                AddFlds()
                AddOp()
                AddNotices()

            End If

        End With

        ' The OK result is set only after every write above has succeeded.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

lExit:
        Exit Sub
lErr:
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume lExit
    End Sub
#End Region

#Region "  Add Notice"

    ''' <summary>
    ''' Clears Notices and adds one notice per checked box, in a fixed order: begin, finished,
    ''' returned, overdue, delay, hurry. Message and title text is trimmed and passed through
    ''' NoticeDesc2Spec with True. Only the first three kinds carry a title; overdue, delay and
    ''' hurry notices always get an empty title.
    ''' </summary>
    Private Sub AddNotices()
        Dim oNotice As CESType_wftNotice
        With m_oWfTask
            ' clear prev notices
            .Notices.Clear()

            If chkIfMsg1.Checked Then
                oNotice = New CESType_wftNotice
                With oNotice
                    .NoticeType = CESEnum_wftNoticeType.wfNoticeBegin
                    .NoticeSpec = NoticeDesc2Spec(Trim(txtMessage1.Text), True)
                    .NoticeTitle = NoticeDesc2Spec(Trim(txtTitle1.Text), True)
                End With
                .Notices.Add(oNotice)
            End If
            If chkIfMsg2.Checked Then
                oNotice = New CESType_wftNotice
                With oNotice
                    .NoticeType = CESEnum_wftNoticeType.wfNoticeFinished
                    .NoticeSpec = NoticeDesc2Spec(Trim(txtMessage2.Text), True)
                    .NoticeTitle = NoticeDesc2Spec(Trim(txtTitle2.Text), True)
                End With
                .Notices.Add(oNotice)
            End If
            If chkIfMsg3.Checked Then
                oNotice = New CESType_wftNotice
                With oNotice
                    .NoticeType = CESEnum_wftNoticeType.wfNoticeReturned
                    .NoticeSpec = NoticeDesc2Spec(Trim(txtMessage3.Text), True)
                    .NoticeTitle = NoticeDesc2Spec(Trim(txtTitle3.Text), True)
                End With
                .Notices.Add(oNotice)
            End If
            If chkIfMsg4.Checked Then
                oNotice = New CESType_wftNotice
                With oNotice
                    .NoticeType = CESEnum_wftNoticeType.wfNoticeOverDue
                    .NoticeSpec = NoticeDesc2Spec(Trim(txtMessage4.Text), True)
                    .NoticeTitle = ""
                End With
                .Notices.Add(oNotice)
            End If
            If chkIfMsg5.Checked Then
                oNotice = New CESType_wftNotice
                With oNotice
                    .NoticeType = CESEnum_wftNoticeType.wfNoticeDelay
                    .NoticeSpec = NoticeDesc2Spec(Trim(txtMessage5.Text), True)
                    .NoticeTitle = ""
                End With
                .Notices.Add(oNotice)
            End If
            If chkIfMsg6.Checked Then
                oNotice = New CESType_wftNotice
                With oNotice
                    .NoticeType = CESEnum_wftNoticeType.wfNoticeHurry
                    .NoticeSpec = NoticeDesc2Spec(Trim(txtMessage6.Text), True)
                    .NoticeTitle = ""
                End With
                .Notices.Add(oNotice)
            End If
        End With
    End Sub

#End Region



#Region "  Add operate "
    ''' <summary>
    ''' Clears Rules, then for a task that is not read-only adds one rule per checked row, first
    ''' from the read grid and then from the write grid, taking the rule id from column 2. A
    ''' read-only task ends with no rules. Ids are not de-duplicated, so an id checked in both grids
    ''' is added twice.
    ''' </summary>
    Private Sub AddOp()
        Dim lRow As Integer
        Dim oRule As CESType_wftRule = Nothing
        With m_oWfTask

            'cleare previous operate
            .Rules.Clear()


            If Not .IfReadOnly Then
                If grdRuleRead.RowCount > 0 Then
                    For lRow = 0 To grdRuleRead.RowCount - 1
                        If grdRuleRead.Checked(lRow) Then
                            oRule = New CESType_wftRule
                            oRule.RuleId = grdRuleRead.Text(lRow, 2)
                            .Rules.Add(oRule)
                        End If
                    Next
                End If

                If grdRuleWrite.RowCount > 0 Then
                    For lRow = 0 To grdRuleWrite.RowCount - 1
                        If grdRuleWrite.Checked(lRow) Then
                            oRule = New CESType_wftRule
                            oRule.RuleId = grdRuleWrite.Text(lRow, 2)
                            .Rules.Add(oRule)
                        End If
                    Next
                End If
            End If
        End With
    End Sub

#End Region

#Region "  Add data trans"
    ''' <summary>
    ''' The new collection is discarded when the local is pointed at m_oWfTask.DataTrans, so every
    ''' Add goes straight into the task's list. Rows with an empty column 1 are skipped. The source
    ''' id comes from column 7 and the target id from column 5, and CInt throws on a blank id. The
    ''' Boolean in column 6 becomes IfIndex 1 or 0.
    ''' </summary>
    Private Sub AddDataTrans()
        Dim lRow As Integer
        Dim oWftDataTran As CESType_wftDataTran
        Dim oWftDataTrans As New cWftDataTrans
        With grdTrans
            If .RowCount > 0 Then
                oWftDataTrans = m_oWfTask.DataTrans
                oWftDataTrans.Clear()

                For lRow = 0 To .RowCount - 1
                    If .Text(lRow, 1) <> "" Then
                        oWftDataTran = New CESType_wftDataTran
                        With oWftDataTran
                            .RtfNameFrom = grdTrans.Text(lRow, 1)
                            .RtfIdFrom = CInt(grdTrans.Text(lRow, 7))
                            .DtName = grdTrans.Text(lRow, 3)
                            .RtfNameTo = grdTrans.Text(lRow, 4)
                            .RtfIdTo = CInt(grdTrans.Text(lRow, 5))
                            .IfIndex = IIf(CBool(grdTrans.Rows(lRow).Cells(grdTrans.ColumnIndex(6)).Value), 1, 0)
                        End With
                        oWftDataTrans.Add(oWftDataTran)
                    End If
                Next
            End If
        End With
        oWftDataTrans = Nothing
    End Sub
#End Region


#Region "  Add fields"
    ''' <summary>
    ''' Does not clear Flds. Each grid row updates the field whose id is in column 2, or adds a new
    ''' field with that id, so fields missing from the grid keep their old settings. Columns 4 to 7
    ''' become 0 only when the cell is empty or "False"; any other text, even "0", gives 1. Nothing
    ''' runs for a read-only task. When the caller passes detailFld as True, it comes back True only
    ''' if some row's field is editable and its style is not TabDetail.
    ''' </summary>
    Private Sub AddFlds(Optional ByRef detailFld As Boolean = False)
        Dim RtfId As Integer
        Dim blnTmp As Boolean
        Dim lRow As Integer
        Dim oWftField As CESType_wftFld
        Dim oWftFields As cWftFlds

        If (Not m_oWfTask.IfReadOnly) AndAlso grdFlds.RowCount > 0 Then
            RtfId = 0
            For lRow = 0 To grdFlds.RowCount - 1
                RtfId = CInt(grdFlds.Text(lRow, 2))
                If m_oWfTask.Flds.ContainsId(RtfId) Then
                    oWftField = m_oWfTask.Flds.ItemById(RtfId)
                Else
                    oWftField = New CESType_wftFld
                    oWftField.RtfId = RtfId
                    m_oWfTask.Flds.Add(oWftField)
                End If

                oWftField = m_oWfTask.Flds.ItemById(CInt(grdFlds.Text(lRow, 2)))
                oWftField.Editable = IIf(grdFlds.Text(lRow, 4) = "" Or grdFlds.Text(lRow, 4) = "False", 0, 1)
                oWftField.Hidden = IIf(grdFlds.Text(lRow, 5) = "" Or grdFlds.Text(lRow, 5) = "False", 0, 1)
                oWftField.DelData = IIf(grdFlds.Text(lRow, 6) = "" Or grdFlds.Text(lRow, 6) = "False", 0, 1)
                oWftField.ClearAtBack = IIf(grdFlds.Text(lRow, 7) = "" Or grdFlds.Text(lRow, 7) = "False", 0, 1)
                oWftField.AutoCommitData = grdFlds.Text(lRow, 8)

                If detailFld Then
                    If oWftField.Style <> CESEnum_TabStyle.TabDetail And oWftField.Editable Then
                        ' blnTmp is never reset, so one qualifying row is enough to make the
                        ' result True.
                        blnTmp = True
                    End If
                End If
            Next
        End If

        If detailFld Then detailFld = blnTmp

        oWftFields = Nothing
    End Sub
#End Region

#Region "  Add Authorization"

    ''' <summary>
    ''' Writes the auth type and the except flag, clears Scopes, and when the auth type is not none
    ''' adds one scope per checked box among the four. Role assignments are cleared unless a role
    ''' scope was added, including when the auth type is none.
    ''' </summary>
    Private Sub AddAuths()
        Dim oAuth As New cWftAuth
        Dim oScope As CESType_wftAuthScope = Nothing
        Dim oRoles As New cWftRoles
        Dim oScopes As New cWftAuthScopes
        Dim bIfChecked As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim sRelations As String
        Dim bChecked As Boolean
        Dim bRoleEnabled As Boolean

        oAuth = m_oWfTask.Auth
        With oAuth
            .AuthType = cboAuthType.ItemData
            ' ExceptCom receives the CheckState enum value itself, not a Boolean.
            .ExceptCom = chkExceptCom.CheckState
        End With

        oScopes = oAuth.Scopes
        oScopes.Clear()

        bRoleEnabled = False
        If oAuth.AuthType <> CESEnum_wfAuthType.wfAuthNone Then
            For i = 0 To 3
                ' The relation list is reset on each pass, so only the relation scope can carry a
                ' non-empty Relation.
                sRelations = ""
                Select Case i
                    Case 0 : bIfChecked = _chkAuthType_0.Checked
                    Case 1 : bIfChecked = _chkAuthType_1.Checked
                    Case 2 : bIfChecked = _chkAuthType_2.Checked
                    Case 3 : bIfChecked = _chkAuthType_3.Checked
                End Select

                If bIfChecked Then
                    oScope = New CESType_wftAuthScope
                    With oScope
                        ' The loop index becomes ScopeType directly, so box n maps to whichever
                        ' scope type has the value n.
                        .ScopeType = i
                        Select Case .ScopeType
                            Case CESEnum_wfScopeType.wfScopeRole
                                .RoleDisp = txtRoleNames.Text
                                bRoleEnabled = True
                            Case CESEnum_wfScopeType.wfScopeRelation
                                .ActorType = cboActorType.ItemData
                                For j = 0 To 3
                                    Select Case j
                                        Case 0 : bChecked = _chkRelation_0.Checked
                                        Case 1 : bChecked = _chkRelation_1.Checked
                                        Case 2 : bChecked = _chkRelation_2.Checked
                                        Case 3 : bChecked = _chkRelation_3.Checked
                                    End Select
                                    ' Builds a comma-separated list of the checked relation
                                    ' indexes; for example, boxes 0 and 2 checked give "0,2".
                                    If bChecked Then sRelations = sRelations & _
                                        IIf(sRelations = "", "", ",") & j
                                Next
                                .RoleDisp = ""
                            Case CESEnum_wfScopeType.wfScopeRtf
                                ' With no field names typed, the single field chosen in the combo
                                ' is used; otherwise the typed names are converted by
                                ' RtfNamesToRtfIds.
                                If txtFlds.Text = "" Then
                                    .RtfIds = cboFlds.ItemData
                                Else
                                    .RtfIds = RtfNamesToRtfIds()
                                End If
                                .RtfMeaning = CboMean.ItemData
                                .RoleDisp = ""
                                .ActorType = 0
                            Case CESEnum_wfScopeType.wfScopeUser
                                ' When m_sUserIds is null or empty, UserIds is left unset on the
                                ' new scope.
                                If Not String.IsNullOrEmpty(m_sUserIds) Then
                                    .UserIds = m_sUserIds
                                End If
                        End Select
                        .Relation = sRelations
                    End With
                    oScopes.Add(oScope)
                End If
            Next
        End If

        If bRoleEnabled = False Then
            oAuth.Roles.Clear()
        End If


        oAuth = Nothing
    End Sub

#End Region

End Class
End Namespace
