' Edits a template's workflow in memory. ShowAndReturn loads the full workflow, and each editing
' handler changes m_oWf.Tasks or m_oWf.Links, then calls ShowTasks to rebuild the lists. The task
' list and both 从/到 combos are filled in the order of m_oWf.Tasks, and the route list in the order
' of m_oWf.Links. That lets a list index serve as a collection index, which holds only if every
' change to the collections is followed by ShowTasks. Only cmdSave hands the workflow to the
' repository.
Namespace FenvaVex
''' <summary>
''' A template's workflow: its tasks, joints and in-points in order (new, edit, delete through
''' ModMain_new.EditTask), its routes from one task to another (below them; new from 从/到, edit and
''' delete, the condition through ModMain_new.EditRoute), its properties (frmDgn_WfProp); saved and
''' read back through cWorkflowRepo.
''' </summary>
Friend Class frmDgn_Workflow
    Inherits BaseDialogForm

    ''' <summary>
    ''' Shows m_oWf.Tasks, one line per task, in the same order as the collection.
    ''' </summary>
    Private WithEvents lst As New ListBox With {.Name = "lst", .Dock = DockStyle.Fill}
    Private WithEvents cmdNew As New Button With {.Name = "cmdNew", .Text = LoadResString("R35040", "新任务")}
    Private WithEvents cmdJoint As New Button With {.Name = "cmdJoint", .Text = LoadResString("R35041", "新汇合点")}
    Private WithEvents cmdIn As New Button With {.Name = "cmdIn", .Text = "新入口点"}
    ''' <summary>
    ''' Shows m_oWf.Links, one line per route, in the same order as the collection.
    ''' </summary>
    Private WithEvents lstRoute As New ListBox With {.Name = "lstRoute", .Dock = DockStyle.Bottom, .Height = 120}
    Private cboFrom As New ComboBox With {.Name = "cboFrom", .DropDownStyle = ComboBoxStyle.DropDownList, .Width = 90}
    Private cboTo As New ComboBox With {.Name = "cboTo", .DropDownStyle = ComboBoxStyle.DropDownList, .Width = 90}
    Private WithEvents cmdRoute As New Button With {.Name = "cmdRoute", .Text = "新路由"}
    Private WithEvents cmdEdit As New Button With {.Name = "cmdEdit", .Text = LoadResString("R35042", "编辑")}
    Private WithEvents cmdDel As New Button With {.Name = "cmdDel", .Text = LoadResString("R35043", "删除")}
    Private WithEvents cmdProp As New Button With {.Name = "cmdProp", .Text = LoadResString("R35044", "属性")}
    Private WithEvents cmdSave As New Button With {.Name = "cmdSave", .Text = LoadResString("R35045", "保存")}
    ''' <summary>
    ''' Connected in ShowAndReturn and used again by cmdSave.
    ''' </summary>
    Private m_oRepo As New cWorkflowRepo
    Private m_oWf As cWorkflow

    Public Sub New()
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Right, .Width = 100, .FlowDirection = FlowDirection.TopDown}
        bar.Controls.AddRange(New Control() {cmdNew, cmdJoint, cmdIn, cmdEdit, cmdDel, cmdProp, cmdSave,
                              New Label With {.Text = "从", .AutoSize = True}, cboFrom, New Label With {.Text = "到", .AutoSize = True}, cboTo, cmdRoute})
        Controls.Add(lst)
        Controls.Add(lstRoute)
        Controls.Add(bar)
        ' Docking is laid out from the back of the z-order forward. Bringing the Fill list to the
        ' front lets it take only the space left after the button bar and the route list are
        ' docked.
        lst.BringToFront()
        Size = New Size(420, 480)
    End Sub

    Public Sub ShowAndReturn(ByVal rtId As String, ByVal rtName As String)
        m_oRepo.Connect(g_newConnState, "", "")
        m_oWf = m_oRepo.GetFull(rtId)
        ' If loading fails, the error is shown and the dialog never opens, so no handler runs with
        ' m_oWf empty.
        If m_oWf Is Nothing Then
            ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, "", True, 0)
            Exit Sub
        End If
        ' An unnamed workflow takes the template's name.
        If m_oWf.Name = "" Then m_oWf.Name = rtName
        Text = rtName
        ShowTasks()
        ShowDialog()
    End Sub

    Private Sub ShowTasks()
        lst.Items.Clear()
        cboFrom.Items.Clear()
        cboTo.Items.Clear()
        For Each t As cWfTask In m_oWf.Tasks
            ' Joints get " ◇" and in-points get " ○", while normal tasks show their bare name. For
            ' example, a joint named 审批 shows as "审批 ◇".
            lst.Items.Add(t.TName & IIf(t.TType = CESEnum_wfTaskType.Joint, " ◇", IIf(t.TType = CESEnum_wfTaskType.wfTaskType_In, " ○", "")))
            cboFrom.Items.Add(t.TName)
            cboTo.Items.Add(t.TName)
        Next
        lstRoute.Items.Clear()
        For Each l As cWfLink In m_oWf.Links
            ' A route with no name and no condition shows as "A → B". With a name X and condition
            ' c it shows as "A → B X [c]".
            lstRoute.Items.Add(l.From.TName & " → " & l.To.TName & IIf(l.LinkName = "", "", " " & l.LinkName) & IIf(l.Cond = "", "", " [" & l.Cond & "]"))
        Next
    End Sub

    ''' <summary>The names of the tasks other than the one edited ("a,b"), which the dialogs refuse again.</summary>
    Private Function OtherNames(ByVal task As cWfTask) As String
        Dim s As String = ""
        For Each t As cWfTask In m_oWf.Tasks
            ' Tasks are compared by reference, so only the edited task drops out. Passing Nothing
            ' for a new task keeps every name.
            If t IsNot task Then AppItemToList(t.TName, s, ",")
        Next
        Return s
    End Function

    Private Sub NewTask(ByVal tType As CESEnum_wfTaskType)
        ' A new task carries the workflow's RtId and PId. It is added and shown only when EditTask
        ' returns True.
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

    Private Sub cmdIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdIn.Click
        NewTask(CESEnum_wfTaskType.wfTaskType_In)
    End Sub

    ''' <summary>A route from the task chosen in 从 to that in 到, made when EditRoute is left with OK.</summary>
    Private Sub cmdRoute_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRoute.Click
        If cboFrom.SelectedIndex < 0 OrElse cboTo.SelectedIndex < 0 Then Exit Sub
        ' The combo indexes map straight to Tasks because ShowTasks fills the combos in the same
        ' order.
        Dim l As New cWfLink With {.From = m_oWf.Tasks(cboFrom.SelectedIndex), .To = m_oWf.Tasks(cboTo.SelectedIndex)}
        If EditRoute(l) Then m_oWf.Links.Add(l) : ShowTasks()
    End Sub

    Private Function EditRoute(ByVal l As cWfLink) As Boolean
        Dim c As Color
        ' The color EditRoute reports is not kept, and multiFill and type are always False and 0
        ' here.
        Return ModMain_new.EditRoute(l, m_oWf.RtId, False, 0, c)
    End Function

    ''' <summary>A task or a route is chosen, not both: 编辑 and 删除 act on the one chosen.</summary>
    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lst.SelectedIndexChanged, lstRoute.SelectedIndexChanged
        Dim other As ListBox = If(sender Is lst, lstRoute, lst)
        ' Setting the other list to -1 raises its own event, but that call stops at the index
        ' test, so the two handlers cannot loop.
        If CType(sender, ListBox).SelectedIndex >= 0 Then other.SelectedIndex = -1
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click, lst.DoubleClick, lstRoute.DoubleClick
        ' A chosen route wins over a task, and lst_SelectedIndexChanged keeps only one of them
        ' chosen.
        If lstRoute.SelectedIndex >= 0 Then
            ' The route is edited in place in Links, so only the lists need rebuilding.
            If EditRoute(m_oWf.Links(lstRoute.SelectedIndex)) Then ShowTasks()
            Exit Sub
        End If
        If lst.SelectedIndex < 0 Then Exit Sub
        Dim t As cWfTask = m_oWf.Tasks(lst.SelectedIndex)
        If ModMain_new.EditTask(t, False, OtherNames(t), t.TType = CESEnum_wfTaskType.Joint) Then ShowTasks()
    End Sub

    Private Sub cmdDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDel.Click
        If lstRoute.SelectedIndex >= 0 Then
            ' A route is removed without asking.
            m_oWf.Links.RemoveAt(lstRoute.SelectedIndex)
            ShowTasks()
            Exit Sub
        End If
        If lst.SelectedIndex < 0 Then Exit Sub
        Dim t As cWfTask = m_oWf.Tasks(lst.SelectedIndex)
        If ErrorControl.EchoMsg(LoadResString("R35046", "删除任务") & " " & t.TName & "?", MessageBoxButtons.YesNo) <> DialogResult.Yes Then Exit Sub
        m_oWf.Tasks.Remove(t)
        ' Every route starting or ending at the removed task goes with it, so no link is left
        ' pointing at a task missing from the list.
        m_oWf.Links.RemoveAll(Function(l) l.From Is t OrElse l.To Is t)
        ShowTasks()
    End Sub

    Private Sub cmdProp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdProp.Click
        Dim frm As New frmDgn_WfProp
        ' The properties dialog gets the workflow's ShowSelf and SelfAcl values.
        frm.ShowAndReturn(m_oWf.ShowSelf, m_oWf.SelfAcl)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        ' A successful save shows nothing, and the dialog stays open for more edits.
        If Not m_oRepo.Save(m_oWf) Then ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, "", True, 0)
    End Sub
End Class
End Namespace
