' Edits or creates automatic fill plans, one saved plan per selected operator, in a modal dialog.
' Load connects the plan repository to the ESSystem database and, when a plan id was passed in,
' fills the fields from that plan; the schedule, template and operator buttons then update m_oX
' and m_sUserIds. OK validates, copies m_oX's schedule and templates onto a plan for each operator
' id, saves each one and returns m_oX's id to ShowAndReturn's caller. Errors are shown through
' ErrorControl.EchoError and leave the dialog open.
Option Strict Off
Option Explicit On
Imports ESFramework11.Common.Constants
Imports ESFramework11.BO
Imports ESFramework11.Common.Utils
Imports ESFramework11.DB
Imports ESFramework11.Common
Imports ESFramework11.Common.Exceptions
Imports ESFramework11.ClientUtils
Imports ESFramework11.Dal
Imports CLDBCommon
Imports System.Collections.Generic

Namespace FenvaVex
Friend Class frmRun_AutoFill
	Inherits BaseDialogForm
    ''' <summary>
    ''' Id of the plan to edit; 0 opens an empty dialog for a new plan, and after OK it holds m_oX's
    ''' id.
    ''' </summary>
    Public a_tid As Integer
    ''' <summary>
    ''' Decides whether the operator group is shown (admins only) and sets Type to 1 rather than 0
    ''' on newly created plans.
    ''' </summary>
    Public bIsAdminUI As Boolean
	
    ''' <summary>
    ''' The plan being edited; it holds the schedule and templates that OK copies to every other
    ''' operator's plan.
    ''' </summary>
    Private m_oX As New ESAFPlan
	Private m_oPlanRepo As New ESAFPlanRepo
    ''' <summary>
    ''' Comma-separated operator ids, starting as the logged-in user or the loaded plan's user;
    ''' btnOp replaces it.
    ''' </summary>
    Private m_sUserIds As String
    ''' <summary>
    ''' The plans already saved from this dialog, by person id, so that pressing OK again updates them.
    ''' </summary>
    Private m_oSaved As New Dictionary(Of String, ESAFPlan)

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' iTid is written back only on OK, so a cancelled dialog leaves the caller's value unchanged.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef iTid As Integer, Optional ByVal isAdminUI As Boolean = False) As System.Windows.Forms.DialogResult
        Me.a_tid = iTid
        Me.bIsAdminUI = isAdminUI
        ShowAndReturn = Me.ShowDialog()
        If ShowAndReturn = System.Windows.Forms.DialogResult.OK Then
            iTid = Me.a_tid
        End If
    End Function

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        On Error GoTo ErrHand

        If Not Valid() Then Exit Sub

        Dim sOp, sAllOp() As String
        sOp = txtOp.Text
        ' The names in txtOp are split the same way and matched by index, so their order must
        ' follow these ids; fewer names than ids fails at sOp.Split(",")(i) and ends in ErrHand.
        sAllOp = m_sUserIds.Split(",")
        Dim i As Integer
        For i = 0 To sAllOp.Length - 1
            Dim x As ESAFPlan = Nothing
            If sAllOp(i) = m_oX.UserId Then
                x = m_oX
                x.Name = txtName.Text
            Else
                If Not m_oSaved.TryGetValue(sAllOp(i), x) Then x = New ESAFPlan()
                x.RtIds = m_oX.RtIds
                x.RtNames = m_oX.RtNames
                x.Schedule = m_oX.Schedule
                ' A single operator keeps the typed name; otherwise the operator's name is
                ' appended, e.g. name "Daily" with operators "Ann,Bob" gives "Daily_Bob" for the
                ' second id.
                x.Name = IIf(sAllOp.Length = 1, Me.txtName.Text, Me.txtName.Text & "_" & sOp.Split(",")(i))
            End If
            SaveOneAfPlan(x, Integer.Parse(sAllOp(i)))
            ' A plan is recorded only after its save succeeds, so when a later save fails and OK
            ' is pressed again, the plans already saved are reused.
            m_oSaved(sAllOp(i)) = x
        Next
        Me.a_tid = m_oX.Id
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
ExitHand:
        Exit Sub
ErrHand:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHand
    End Sub

    Private Function SaveOneAfPlan(ByRef x As ESAFPlan, ByVal userId As Integer) As ESAFPlan
        With x
            .AppId = g_newConnState.loginInfo.appId
            .UserId = userId
            ' Type and CreatorId are set only on new plans (Id 0), so re-saving an existing plan
            ' keeps its original creator and type.
            If .Id = 0 Then
                .Type = IIf(bIsAdminUI, 1, 0)
                .CreatorId = g_newConnState.loginInfo.userId
            End If
            .ValidNotNull = Me.chkValidNotNull.Checked

            If Not m_oPlanRepo.Save(x) Then
                ' Raising here sends a failed save to the caller's ErrHand, which stops the loop
                ' with the earlier plans already saved.
                Err.Raise(m_oPlanRepo.ErrNumber, , m_oPlanRepo.ErrDescription)
            End If
        End With
        Return x
    End Function

    ''' <summary>
    ''' Any raised error is echoed and jumps past Valid = True, so the function returns False and OK
    ''' does nothing.
    ''' </summary>
    Private Function Valid() As Boolean
        On Error GoTo ErrHand

        txtName.Text = PubFunc.ClearSpecChar(txtName.Text)
        If txtName.Text = "" Then ErrorControl.RaiseError(54706, "")

        ' Uniqueness is checked only when the name differs from the loaded plan's name, so saving
        ' an edited plan under its own name does not clash with itself.
        If txtName.Text <> m_oX.Name Then
            If Not m_oPlanRepo.CheckUnique(txtName.Text) Then
                ' A nonzero error number means the check itself failed, not that the name is
                ' taken.
                If m_oPlanRepo.ErrNumber <> 0 Then
                    Err.Raise(m_oPlanRepo.ErrNumber, , m_oPlanRepo.ErrDescription)
                End If
                ErrorControl.RaiseError(54709, "", txtName.Text)
            End If
        End If

        If txtSche.Text = "" Then ErrorControl.RaiseError(54707, "")
        If txtTmps.Text = "" Then ErrorControl.RaiseError(54708, "")

        Valid = True
ExitHand:
        Exit Function
ErrHand:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHand
    End Function
	
	Private Sub cmdSche_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSche.Click
        On Error GoTo ErrHand

        If PubSelectFunc.SetSchedule(m_oX.Schedule, "") Then
            txtSche.Text = m_oX.Schedule.Description
            ' An empty description after the schedule was set is treated as a schedule error and
            ' reported with its error number.
            If txtSche.Text = "" Then Err.Raise(m_oX.Schedule.ErrNumber, , m_oX.Schedule.ErrDescription)
        End If

        Exit Sub
ErrHand:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

	Private Sub cmdSelTmp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelTmp.Click
        On Error GoTo ErrHand

        Dim dlg As New frmRun_SelectTmp
        ' Templates are chosen for the current operator ids, which is why btnOp clears them when
        ' the operators change.
        If dlg.ShowAndReturn(Me.m_sUserIds, m_oX.RtNames, m_oX.RtIds, False) = System.Windows.Forms.DialogResult.OK Then
            txtTmps.Text = m_oX.RtNames
        End If
ExitHand:
        ' The ExitHand label is also reached after an error, so the dialog is disposed on both
        ' paths.
        If dlg IsNot Nothing Then dlg.Dispose()
        dlg = Nothing
        Exit Sub
ErrHand:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHand
    End Sub

	Private Sub frmRun_AutoFill_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrHand

        m_oX.UserId = g_newConnState.loginInfo.userId
        Me.txtOp.Text = g_newConnState.loginInfo.userName
        m_sUserIds = g_newConnState.loginInfo.userId
        ' The operator group appears only for an admin user in the admin UI; otherwise it is
        ' hidden and everything below it moves up by its height, including the form itself.
        If Not Me.bIsAdminUI OrElse Not g_newConnState.loginInfo.isAdmin Then
            Me.grbOp.Hide()
            Me.Frame2.Top -= Me.grbOp.Height
            Me.grpOther.Top -= Me.grbOp.Height
            Me.cmdOk.Top -= Me.grbOp.Height
            Me.cmdCancel.Top -= Me.grbOp.Height
            Me.Height -= Me.grbOp.Height
        End If

        Dim oConnState As CESTypeConnState = g_newConnState
        oConnState.db = "ESSystem"
        Me.m_oPlanRepo.Connect(oConnState, "", "")
        If a_tid <> 0 Then
            m_oX = m_oPlanRepo.GetOnePlan(a_tid)
            If m_oPlanRepo.ErrNumber <> 0 Then Err.Raise(m_oPlanRepo.ErrNumber, , m_oPlanRepo.ErrDescription)
            With m_oX
                txtName.Text = .Name
                txtOp.Text = .UserName
                m_sUserIds = .UserId
                txtSche.Text = .Schedule.Description
                If txtSche.Text = "" Then Err.Raise(.Schedule.ErrNumber, , .Schedule.ErrDescription)
                txtTmps.Text = .RtNames
                Me.chkValidNotNull.Checked = .ValidNotNull
            End With
        End If

ExitHand:
        Exit Sub
ErrHand:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHand
    End Sub
	
	Private Sub txtName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' Typing stops once the trimmed name reaches 50 characters; backspace (ChrW(8)) still
        ' passes so the name can be shortened.
        If Trim(txtName.Text).Length >= 50 And e.KeyChar <> ChrW(8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnOp_Click(sender As System.Object, e As System.EventArgs) Handles btnOp.Click
        Try
            Dim sUserIds As String = ""
            Dim sUserNames As String = ""
            Dim sPostIds As String = ""
            Dim sPostNames As String = ""
            Dim sTitles As String = ""
            If PubSelectFunc.SelectUsers(sUserIds, sUserNames, sPostIds, sPostNames, sTitles, "", 0, "", True) = True Then
                Me.txtOp.Text = sUserNames
                ' Changing the operator set discards the chosen templates, since they were picked
                ' for the previous ids.
                If m_sUserIds <> sUserIds Then
                    Me.txtTmps.Text = String.Empty
                    Me.m_oX.RtIds = String.Empty
                    Me.m_oX.RtNames = String.Empty
                    Me.txtTmps.Text = String.Empty
                End If
                m_sUserIds = sUserIds
            End If
        Catch ex As Exception
            ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        End Try
    End Sub
End Class
End Namespace
