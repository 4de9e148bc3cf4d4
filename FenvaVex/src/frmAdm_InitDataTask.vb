' Provides the modal dialog that creates or edits an initialization-data task. The caller passes a
' task name to ShowAndReturn, and Load then fetches the task through m_oRepo, or keeps the new
' empty m_oInitDataTask when the name is empty. The buttons edit the shared m_oInitDataTask in
' place: the schedule, the template (RtId) and the settings XML (XmlData). CmdOk then validates,
' checks the name is unique, saves, and sends a message to reload tasks. Template tasks are stored
' under the prefix "tmp_dgn_initdatatask" but shown under the resource 24728 text.
Imports ES2012.ESM
Imports ES2012.DB
Imports ES2012.CESDef
Imports ES2012.CESStrUtil
Imports ES2012.CESErrorControl

Namespace FenvaVex
Public Class frmAdm_InitDataTask
    Private m_sTaskName As String
    ''' <summary>
    ''' Task being edited; every handler reads and writes this one instance, and CmdOk saves it.
    ''' </summary>
    Private m_oInitDataTask As New ESInitDataTask
    Private m_oRepo As New ESInitDataTaskRepo
    Private m_oTmps As New cTmps

    Private Sub CmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

        '得到控件中的值
        '校验值

        On Error GoTo Error_Handler
        If Valid() = False Then Exit Sub
        Dim strKey As String = ""
        With m_oInitDataTask
            ' Template tasks keep their stored internal name, because the text box only holds the
            ' display form with the resource prefix.
            If .Name.StartsWith("tmp_dgn_initdatatask") = False Then
                .Name = txtName.Text
            End If
        End With
        ' CheckUnique fills strKey, which is passed on into error 24727.
        If m_oRepo.CheckUnique(m_oInitDataTask, strKey) = False Then
            RaiseError(24727, "", strKey)
        End If
        If m_oRepo.Save(m_oInitDataTask) = False Then Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
        ' Sent only after a successful save, so listeners reload the saved task list.
        ModMain_CBase.m_fIM.SendESMsg(CESEnum_IMesop.Op_ReLoadAuTasks, "", "", "", "", "", "")

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

Exit_Handler:
        Exit Sub
Error_Handler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume Exit_Handler
    End Sub

    Private Sub CmdSch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSch.Click
        On Error GoTo Error_Handler
        ' Only a confirmed schedule edit refreshes the text; an empty description is treated as
        ' the schedule's own error.
        If SetSchedule(m_oInitDataTask.Schedule, "") Then
            Me.txtSch.Text = m_oInitDataTask.Schedule.Description()
            If Me.txtSch.Text = "" Then Err.Raise(m_oInitDataTask.Schedule.ErrNumber, , m_oInitDataTask.Schedule.ErrDescription)
        End If
        Exit Sub
Error_Handler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    Private Sub frmAdm_InitDataTask_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo Error_Handler
        m_oTmps = GetTmps(False, 0)
        ' Connects before the empty-name exit, so a new task can still be saved through m_oRepo.
        m_oRepo.Connect(ModUIPubDef.g_newConnState, "", "")
        If m_sTaskName = "" Then Exit Sub
        ' Maps the display prefix back to the stored one. For example, the resource text followed
        ' by "A" becomes "tmp_dgn_initdatatask" followed by "A".
        If m_sTaskName.StartsWith(LoadResString("24728", "模板:初始化数据任务")) Then
            m_sTaskName = m_sTaskName.Replace(LoadResString("24728", "模板:初始化数据任务"), "tmp_dgn_initdatatask")
        End If
        m_oInitDataTask = m_oRepo.GetOne(m_sTaskName)
        If m_oInitDataTask Is Nothing Then Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
        With m_oInitDataTask
            If .Name.StartsWith("tmp_dgn_initdatatask") Then
                txtName.Text = .Name.Replace("tmp_dgn_initdatatask", LoadResString("24728", "模板:初始化数据任务"))
                ' A template task's name cannot be edited, and its template cannot be changed.
                txtName.Enabled = False
                btnSelTmp.Enabled = False
            Else
                txtName.Text = .Name
                txtName.Enabled = True
                btnSelTmp.Enabled = True
            End If
            Me.txtSch.Text = .Schedule.Description
            If Me.txtSch.Text = "" Then Err.Raise(.Schedule.ErrNumber, , .Schedule.ErrDescription)
        End With
        ' m_oTmps is indexed by the task's template id to show the template name.
        txtRtName.Text = m_oTmps(m_oInitDataTask.RtId).Name
        ShowDesc()
Exit_Handler:
        Exit Sub
Error_Handler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume Exit_Handler
    End Sub

    ''' <summary>
    ''' Returns True only when every check passes; the branches that only show a message fall off
    ''' the end and return the default False.
    ''' </summary>
    Private Function Valid() As Boolean

        If txtName.Text = "" Then RaiseError(24710, "")

        If Trim(txtName.Text).Length > 50 Then
            EchoMsg(ResourceControl.GetErrMsg(LoadResString("R24719", "任务名称的长度不能大于 @"), 50))
        Else
            If txtSch.Text = "" Then RaiseError(24718, "")
            If txtDesc.Text = "" Then
                EchoError(-1, LoadResString("R24729", "请进行初始化设置"), "", True, 0)
            Else
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' The name must be stored before ShowDialog, because the Load handler reads m_sTaskName.
    ''' </summary>
    Public Function ShowAndReturn(ByVal name As String) As DialogResult
        m_sTaskName = name
        Me.ShowDialog()
        Return Me.DialogResult
    End Function

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' Once the trimmed name reaches 50 characters, only backspace gets through. Pasted text
        ' skips KeyPress, so Valid checks the length again.
        If Trim(txtName.Text).Length >= 50 And Not (e.KeyChar = ChrW(8)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnSelTmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelTmp.Click
        Dim dialog As New frmDgn_TmpSelect
        Dim tmpid As String = m_oInitDataTask.RtId
        Dim tmpName As String = ""
        If String.IsNullOrEmpty(tmpid) = False Then
            tmpName = m_oTmps(tmpid).Name
        End If
        ' After OK, the code reads tmpid and tmpName back as the chosen template.
        If dialog.ShowAndReturn(m_oTmps, "", tmpid, tmpName, False) = Windows.Forms.DialogResult.OK Then
            ' Changing the template discards XmlData, since settings built for the old template no
            ' longer fit; ShowDesc then clears the description.
            If txtRtName.Text <> tmpName Then
                m_oInitDataTask.XmlData = ""
                ShowDesc()
            End If
            txtRtName.Text = tmpName
            m_oInitDataTask.RtId = tmpid
        End If

    End Sub

    Private Sub btnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting.Click
        On Error GoTo Error_Handler
        If String.IsNullOrEmpty(m_oInitDataTask.RtId) Then
            EchoMsg(LoadResString("R24730", "请选择模板"))
            Exit Sub
        End If
        Dim tmpRepo As New cTmpRepo
        Call tmpRepo.Connect(ModUIPubDef.g_newConnState, "", "")
        ' Settings require the template to have a main table with a primary key; a lookup failure
        ' is raised before this check.
        Dim hasPk As Boolean = tmpRepo.hasPk(m_oInitDataTask.RtId)
        If tmpRepo.ErrNumber <> 0 Then Err.Raise(tmpRepo.ErrNumber, , tmpRepo.ErrDescription)
        If hasPk = False Then
            EchoError(-1, LoadResString("R54932", "该模板上没有定义主表或主表上没有定义主键！"), "", True, 0)
            Exit Sub
        End If
        Dim xmldata As String = ""
        Dim dialog As New frmAdm_InitData
        If dialog.ShowAndReturn(m_oInitDataTask.RtId, txtRtName.Text, True, xmldata) = DialogResult.OK Then
            ' An OK result with empty XML leaves the existing XmlData untouched.
            If String.IsNullOrEmpty(xmldata) Then
                EchoMsg(LoadResString("R24731", "没有可初始化的数据")) '没有可初始化的数据
                Exit Sub
            End If
            m_oInitDataTask.XmlData = xmldata
            ShowDesc()
        End If
        dialog = Nothing
        Exit Sub
Error_Handler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub
    Private Sub ShowDesc()
        ' An empty description makes Valid reject the task, so settings must be made before
        ' saving.
        If String.IsNullOrEmpty(m_oInitDataTask.XmlData) Then txtDesc.Text = "" : Exit Sub
        txtDesc.Text = m_oInitDataTask.ShowDesc()
    End Sub
End Class
End Namespace
