' Dialog for creating or editing a timed fill plan. A caller passes a plan id through
' ShowAndReturn, and the Load handler connects the repository; for a non-zero id, Load also fills
' the controls from the stored plan. The OK handler validates the input, copies control values
' into that plan object and saves it. The plan object m_oX, the repository and the user-id string
' m_sUserIds are shared by all handlers, so the repository must be connected in Load before Valid
' or Save use it. Raised errors go to ErrorControl.EchoError, and the dialog stays open.
Imports ESBasic
Imports ESBasic.Parallel
Imports CLDBCommon

Namespace FenvaVex
Friend Class frmRun_AutoFillTmp
    Inherits BaseDialogForm
    Public a_tid As Integer ' 待修改的记录ID
    Public bIsAdminUI As Boolean = False

    ''' <summary>
    ''' A zero iTid means a new plan; iTid receives the saved plan's Id only when the dialog ends
    ''' with OK, so a cancelled dialog leaves the caller's value unchanged.
    ''' </summary>
    Public Function ShowAndReturn(ByRef iTid As Integer, Optional ByVal isAdminUI As Boolean = False) As DialogResult
        Me.a_tid = iTid
        bIsAdminUI = isAdminUI
        Dim iRet As DialogResult = Me.ShowDialog()

        If iRet = DialogResult.OK Then
            iTid = a_tid
        End If

        Return iRet
    End Function

    Private m_oX As New ESAFPlan '该定时填报计划
    Private m_oPlanRepo As New ESAFPlanRepo  '任务接口
    Private m_sUserIds As String


    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        On Error GoTo L1

        If Not Valid() Then Exit Sub

        With m_oX
            Dim arrUsers() As String = m_sUserIds.Split(",")
            .UserIds = m_sUserIds
            .Schedule = m_oX.Schedule
            ' FillType is 1 when fillType1 is checked and 2 otherwise; Load maps any stored value
            ' other than 1 back to fillType2.
            .FillType = IIf(Me.fillType1.Checked, 1, 2)
            .UserId = 0
            ' Type and CreatorId are set only for a plan not yet stored (Id 0), so an edit keeps
            ' its creator; Type is 1 from the admin UI, otherwise 0.
            If .Id = 0 Then
                .Type = IIf(bIsAdminUI, 1, 0)
                .CreatorId = g_newConnState.loginInfo.userId
            End If

            ' A failed save is raised as the repository's error, so the handler shows it and the
            ' close below is skipped.
            If Not m_oPlanRepo.Save(m_oX) Then
                Err.Raise(m_oPlanRepo.ErrNumber, , m_oPlanRepo.ErrDescription)
            End If
        End With

        ' The Id is read after Save and returned to the caller by ShowAndReturn.
        a_tid = m_oX.Id

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
L0:
        Exit Sub
L1:
        ErrorControl.EchoError(Err.Number, Err.Description, Text)
        Resume L0
    End Sub

    ''' <summary>
    ''' Returns True only when every check passes; each failure raises an error that the handler
    ''' shows, and the function then exits with its default False.
    ''' </summary>
    Private Function Valid() As Boolean
        On Error GoTo L1

        txtName.Text = PubFunc.ClearSpecChar(txtName.Text)

        If txtName.Text = "" Then
            ErrorControl.RaiseError(54706, "")
        End If

        '检查名称是否唯一
        If txtName.Text <> m_oX.Name Then
            ' Uniqueness is checked only when the name differs from the loaded plan's name, so an
            ' edit keeping its name passes; if the repository has an error number, that error is
            ' reported instead of the duplicate-name message.
            If Not (m_oPlanRepo.CheckUnique(txtName.Text)) Then
                If (m_oPlanRepo.ErrNumber <> 0) Then
                    Err.Raise(m_oPlanRepo.ErrNumber, , m_oPlanRepo.ErrDescription)
                End If
                ErrorControl.RaiseError(54709, "", txtName.Text)
            End If
        End If
        If txtSche.Text = "" Then
            ErrorControl.RaiseError(54707, "")
        End If

        ' Choosing explicit users requires a non-empty user list.
        If fillUser2.Checked And txtOp.Text = "" Then
            ErrorControl.RaiseError(60404, "请选择执行任务的用户")
        End If

        Valid = True
L0:
        Exit Function
L1:
        ErrorControl.EchoError(Err.Number, Err.Description, Text)
        Resume L0
    End Function

    Private Sub cmdSche_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSche.Click
        On Error GoTo L0

        If PubSelectFunc.SetSchedule(m_oX.Schedule, "") Then
            txtSche.Text = m_oX.Schedule.Description
            ' An empty description after editing counts as an invalid schedule and reports the
            ' schedule's own error.
            If Me.txtSche.Text = "" Then
                Err.Raise(m_oX.Schedule.ErrNumber, , m_oX.Schedule.ErrDescription)
            End If
        End If
        Exit Sub
L0:
        ErrorControl.EchoError(Err.Number, Err.Description, Text)
    End Sub

    Private Sub frmRun_AutoFill_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo L1

        m_oX.UserId = g_newConnState.loginInfo.userId
        ' For a new plan, the logged-in user is both the shown operator and the only id in
        ' m_sUserIds.
        txtOp.Text = g_newConnState.loginInfo.userName : m_sUserIds = g_newConnState.loginInfo.userId


        ' The operator group shows only for an admin login in the admin UI; otherwise it is
        ' hidden, and the controls below it and the form height move up by its height.
        If Not (bIsAdminUI AndAlso g_newConnState.loginInfo.isAdmin) Then
            grbOp.Hide()
            grpOther.Top = grpOther.Top - grbOp.Height
            cmdOk.Top -= grbOp.Height
            cmdCancel.Top -= grbOp.Height
            Me.Height -= grbOp.Height
        End If

        m_oPlanRepo.Connect(g_newConnState, "", "")

        If a_tid <> 0 Then
            m_oX = m_oPlanRepo.GetOnePlan(Me.a_tid)
            If m_oPlanRepo.ErrNumber <> 0 Then
                Err.Raise(m_oPlanRepo.ErrNumber, , m_oPlanRepo.ErrDescription)
            End If
            ' The plan fetched by id is replaced by the plan found through its RtIds, and the
            ' controls are filled from that second object.
            m_oX = m_oPlanRepo.GetOneTmpDesignPlan(m_oX.RtIds)
            With m_oX
                ' The tmp_dgn_fill marker in the stored name is shown as a localized label.
                txtName.Text = .Name.Replace("tmp_dgn_fill", ResourceExternal.LoadResString("R54713", "模板:定时填报"))
                txtOp.Text = .UserName
                If String.IsNullOrWhiteSpace(.UserName.Trim) Then
                    fillUser1.Checked = True
                Else
                    fillUser2.Checked = True
                End If
                m_sUserIds = .UserIds
                If .FillType = 1 Then
                    fillType1.Checked = True
                Else
                    fillType2.Checked = True
                End If

                txtSche.Text = .Schedule.Description

                If txtSche.Text = "" Then
                    Err.Raise(.Schedule.ErrNumber, , .Schedule.ErrDescription)
                End If
            End With
        End If

L0:
        Exit Sub
L1:
        ErrorControl.EchoError(Err.Number, Err.Description, Text)
        Resume L0
    End Sub


    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' Typing stops once the trimmed name reaches 50 characters, but Backspace still works.
        If Trim(txtName.Text).Length >= 50 And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnOp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOp.Click
        Try
            Dim ids As String = ""
            Dim users As UserSimples = Nothing
            ' Only a confirmed selection replaces the operator text and the id list.
            If PubSelectFunc.SelectUsers(ids, users, "", 0, "", True) Then
                txtOp.Text = users.UserNames
                m_sUserIds = ids
            End If
        Catch ex As Exception
            ErrorControl.EchoError(Err.Number, Err.Description, Text)
        End Try
    End Sub

    Private Sub fillUser_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fillUser1.CheckedChanged, fillUser2.CheckedChanged
        ' fillUser1 disables the user picker and its text box; fillUser2 enables them.
        If fillUser1.Checked Then
            btnOp.Enabled = False
            txtOp.Enabled = False
        Else
            btnOp.Enabled = True
            txtOp.Enabled = True
        End If
    End Sub


End Class
End Namespace
