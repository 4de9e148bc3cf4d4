Namespace FenvaVex
''' <summary>
''' A template's workflow: its tasks and joints in order (new, edit, delete through
''' ModMain_new.EditTask), its properties (frmDgn_WfProp); saved and read back through cWorkflowRepo.
''' </summary>
Friend Class frmDgn_Workflow
    Inherits BaseDialogForm

    Private WithEvents lst As New ListBox With {.Name = "lst", .Dock = DockStyle.Fill}
    Private WithEvents cmdNew As New Button With {.Name = "cmdNew", .Text = LoadResString("R35040", "新任务")}
    Private WithEvents cmdJoint As New Button With {.Name = "cmdJoint", .Text = LoadResString("R35041", "新汇合点")}
    Private WithEvents cmdEdit As New Button With {.Name = "cmdEdit", .Text = LoadResString("R35042", "编辑")}
    Private WithEvents cmdDel As New Button With {.Name = "cmdDel", .Text = LoadResString("R35043", "删除")}
    Private WithEvents cmdProp As New Button With {.Name = "cmdProp", .Text = LoadResString("R35044", "属性")}
    Private WithEvents cmdSave As New Button With {.Name = "cmdSave", .Text = LoadResString("R35045", "保存")}
    Private m_oRepo As New cWorkflowRepo
    Private m_oWf As cWorkflow

    Public Sub New()
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Right, .Width = 100, .FlowDirection = FlowDirection.TopDown}
        bar.Controls.AddRange(New Control() {cmdNew, cmdJoint, cmdEdit, cmdDel, cmdProp, cmdSave})
        Controls.Add(lst)
        Controls.Add(bar)
        lst.BringToFront()
        Size = New Size(420, 360)
    End Sub

    Public Sub ShowAndReturn(ByVal rtId As String, ByVal rtName As String)
        m_oRepo.Connect(g_newConnState, "", "")
        m_oWf = m_oRepo.GetFull(rtId)
        If m_oWf Is Nothing Then
            ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, "", True, 0)
            Exit Sub
        End If
        If m_oWf.Name = "" Then m_oWf.Name = rtName
        Text = rtName
        ShowTasks()
        ShowDialog()
    End Sub

    Private Sub ShowTasks()
        lst.Items.Clear()
        For Each t As cWfTask In m_oWf.Tasks
            lst.Items.Add(t.TName & IIf(t.TType = CESEnum_wfTaskType.Joint, " ◇", ""))
        Next
    End Sub

    ''' <summary>The names of the tasks other than the one edited ("a,b"), which the dialogs refuse again.</summary>
    Private Function OtherNames(ByVal task As cWfTask) As String
        Dim s As String = ""
        For Each t As cWfTask In m_oWf.Tasks
            If t IsNot task Then AppItemToList(t.TName, s, ",")
        Next
        Return s
    End Function

    Private Sub NewTask(ByVal tType As CESEnum_wfTaskType)
        Dim t As New cWfTask With {.RtId = m_oWf.RtId, .PId = m_oWf.PId, .TType = tType}
        If ModMain_new.EditTask(t, True, OtherNames(Nothing), tType = CESEnum_wfTaskType.Joint) Then
            m_oWf.Tasks.Add(t)
            ShowTasks()
        End If
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNew.Click
        NewTask(CESEnum_wfTaskType.cesNormalTask)
    End Sub

    Private Sub cmdJoint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdJoint.Click
        NewTask(CESEnum_wfTaskType.Joint)
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click, lst.DoubleClick
        If lst.SelectedIndex < 0 Then Exit Sub
        Dim t As cWfTask = m_oWf.Tasks(lst.SelectedIndex)
        If ModMain_new.EditTask(t, False, OtherNames(t), t.TType = CESEnum_wfTaskType.Joint) Then ShowTasks()
    End Sub

    Private Sub cmdDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDel.Click
        If lst.SelectedIndex < 0 Then Exit Sub
        If ErrorControl.EchoMsg(LoadResString("R35046", "删除任务") & " " & m_oWf.Tasks(lst.SelectedIndex).TName & "?", MessageBoxButtons.YesNo) <> DialogResult.Yes Then Exit Sub
        m_oWf.Tasks.RemoveAt(lst.SelectedIndex)
        ShowTasks()
    End Sub

    Private Sub cmdProp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdProp.Click
        Dim frm As New frmDgn_WfProp
        frm.ShowAndReturn(m_oWf.ShowSelf, m_oWf.SelfAcl)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        If Not m_oRepo.Save(m_oWf) Then ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, "", True, 0)
    End Sub
End Class
End Namespace
