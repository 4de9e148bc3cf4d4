' Edits a repair-data task made of a name, a schedule and an ordered list of steps, where each
' step pairs a template RtId with an operation. Load builds the grid, fetches the templates and
' connects the repository. If a task name was set through ShowAndReturn, Load also fills the
' controls from the stored task. The add, delete, up and down buttons edit the grid rows. OK
' validates the input, rebuilds the task's steps from the grid in row order, saves through the
' repository and sends a refresh message.
Imports Ocx11

Namespace FenvaVex
Friend Class frmRun_RepairData : Inherits BaseDialogForm

    Public m_sTaskName As String

    ''' <summary>
    ''' Grid column indexes as FindRow addresses them; the literals 2 and 3 used in cmdOk_Click and
    ''' SetDropDown match Op and RtId.
    ''' </summary>
    Private Enum CESEnum_Col
        Name = 1
        Op = 2
        RtId = 3
    End Enum


    ''' <summary>
    ''' The task being edited: a fresh object for a new task, replaced by GetOne on Load when
    ''' editing. Its Name keeps the stored value until OK succeeds, which Valid relies on to detect
    ''' a rename.
    ''' </summary>
    Private m_oX As New ESRepairDataTask
    Private m_oRepo As New ESRepairDataTaskRepo
    ''' <summary>
    ''' Replaced on Load; used to turn each step's RtId into a display name and passed to the
    ''' template picker.
    ''' </summary>
    Private m_oTmps As New cTmps

    Function ShowAndReturn(ByVal name As String) As DialogResult

        ' Must be set before ShowDialog, because the Load handler reads it to decide between a new
        ' and an existing task.
        m_sTaskName = name
        ShowAndReturn = MyBase.ShowDialog
        If ShowAndReturn = DialogResult.OK Then
        End If

    End Function

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

        ' Any error is shown by ErrHandler and the sub exits without closing, so the dialog stays
        ' open for correction.
        On Error GoTo ErrHandler

        ' Valid shows its own error message, so a False result only needs to stop here.
        If Valid() = False Then Exit Sub

        m_oX.Name = txtName.Text

        ' Steps are rebuilt from scratch so row order becomes step order; for example, rows A
        ' (repair) and B (delete) give Steps [A with Op 0, B with Op 1].
        m_oX.Steps.Clear()

        Dim i As Integer
        Dim oStep As CESType_RepairDataStep
        For i = 0 To grd.RowCount - 1
            oStep = New CESType_RepairDataStep
            oStep.RtId = grd.Text(i, 3)
            oStep.Op = grd.Value(i, 2) ' the data of the drop-down item
            m_oX.Steps.Add(oStep)
        Next i

        ' Save reports failure through its return value and its Err fields, and these are
        ' re-raised so ErrHandler shows them.
        If m_oRepo.Save(m_oX) = False Then
            Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
        End If

        '发送消息
        CMControl.SendESMsg(CESEnum_IMesop.OpRefreshPropBox, "", "", "", "", "", "")
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

ExitHandler:
        Exit Sub

ErrHandler:

        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler

    End Sub

    Private Function Valid() As Boolean

        On Error GoTo ErrHandler

        txtName.Text = ClearSpecChar(txtName.Text)
        If txtName.Text = "" Then
            RaiseError(24710, "")
        End If

        ' Uniqueness is only checked on a rename, so an unchanged task is not compared against
        ' itself. The name is swapped in just for the check and then restored, so a failed check
        ' leaves m_oX untouched.
        If txtName.Text <> m_oX.Name Then
            Dim sErr As String = ""
            Dim sOldName As String = m_oX.Name
            m_oX.Name = txtName.Text
            Dim bUnique As Boolean = m_oRepo.CheckUnique(m_oX, sErr)
            m_oX.Name = sOldName
            If bUnique = False Then
                If sErr <> "" Then
                    Err.Raise(-1, , sErr)
                End If
            End If
        End If

        ' txtSche is filled only by cmdSche_Click or Load, so an empty box means no schedule has
        ' been chosen.
        If txtSche.Text = "" Then
            RaiseError(54707, "")
        End If

        ' A task must have at least one step.
        If grd.RowCount = 0 Then
            RaiseError(24711, "")
        End If

        Valid = True

ExitHandler:
        Exit Function

ErrHandler:

        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler

    End Function

    Private Sub cmdSche_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSche.Click

        On Error GoTo ErrHandler

        ' SetSchedule edits m_oX.Schedule in place. An empty Description afterwards is treated as
        ' the schedule's own error.
        If SetSchedule(m_oX.Schedule, "") Then
            txtSche.Text = m_oX.Schedule.Description
            If txtSche.Text = "" Then Err.Raise(m_oX.Schedule.ErrNumber, , m_oX.Schedule.ErrDescription)
        End If
        Exit Sub

ErrHandler:

        EchoError(Err.Number, Err.Description, Me.Text, True, 0)

    End Sub

    Private Sub frmRun_AutoFill_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo ErrHandler

        InitGrid()

        ' Templates are loaded before the task so that each step's RtId can be resolved below.
        m_oTmps = SimpleQry.GetTmps(False, 0)

        m_oRepo.Connect(g_newConnState, "", "")

        If m_sTaskName <> "" Then

            m_oX = m_oRepo.GetOne(m_sTaskName)

            If m_oRepo.ErrNumber <> 0 Then Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)

            With m_oX

                txtName.Text = .Name

                txtSche.Text = .Schedule.Description

                If txtSche.Text = "" Then Err.Raise(.Schedule.ErrNumber, , .Schedule.ErrDescription)

                Dim i As Integer
                Dim oStep As CESType_RepairDataStep
                Dim oTmp As cTmp
                For i = 0 To .StepCount - 1
                    oStep = .Step(i)
                    oTmp = m_oTmps.Item(oStep.RtId)
                    ' Steps whose template no longer exists get no row, so saving the task drops
                    ' them.
                    If Not oTmp Is Nothing Then
                        grd.RowCount = grd.RowCount + 1
                        ' The stored Op is passed as an Integer, which selects the drop-down item
                        ' carrying that value (0 or 1).
                        grd.SetRow(grd.RowCount - 1, oTmp.Name, CInt(oStep.Op), oTmp.RtId)
                    End If
                Next i

            End With

            If grd.RowCount > 0 Then
                SetUpDownEnabled()
            End If

        End If

        SearchBox.Grid = grd

ExitHandler:
        Exit Sub

ErrHandler:

        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler

    End Sub

    Private Sub InitGrid()
        With grd
            .ClearCols()
            .AddCol(ResourceControl.LoadResString(24707), 150, MyGrid.CESEnum_GridColEditStyle.EditStyleTextBox, MyGrid.CESEnum_GridColDataType.DataTypeString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("R35985", "操作"), 80, MyGrid.CESEnum_GridColEditStyle.EditStyleDropDown, MyGrid.CESEnum_GridColDataType.DataTypeString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol("RtId", 0, MyGrid.CESEnum_GridColEditStyle.EditStyleTextBox, MyGrid.CESEnum_GridColDataType.DataTypeString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .RowCount = 0
        End With

        Dim aryItem As New ArrayList
        ' The item values 0 and 1 are what cmdOk_Click reads back through grd.Value as each step's
        ' Op.
        aryItem.Add(New Ocx11.CboItem(ResourceControl.LoadResString("R58551", "修复"), 0))
        aryItem.Add(New Ocx11.CboItem(ResourceControl.LoadResString("R67", "删除"), 1))
        grd.SetDropDown(2, aryItem)

    End Sub

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' Blocks typing once the trimmed name reaches 50 characters, but Backspace still works so
        ' the user can shorten it.
        If Trim$(txtName.Text).Length() >= 50 And e.KeyChar <> ChrW(Keys.Back) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        SelectTmp()
        SetUpDownEnabled()
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        If grd.RowCount = 0 Then Exit Sub
        Dim i As Integer
        ' Walking backwards keeps the indexes of rows not yet visited valid; for example, removing
        ' row 3 of 5 does not shift rows 0 to 2.
        For i = grd.RowCount - 1 To 0 Step -1
            If grd.Checked(i) Then
                grd.Rows.RemoveAt(i)
            End If
        Next i
        SetUpDownEnabled()
    End Sub

    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        grd.UpRow(-1)
    End Sub

    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        grd.DownRow(-1)
    End Sub

    Private Sub SetUpDownEnabled()
        ' Both buttons are disabled with 0 or 1 rows. Otherwise Up is disabled on the first row
        ' and Down on the last.
        If grd.RowCount = 0 Or grd.RowCount = 1 Then
            Me.cmdUp.Enabled = False
            Me.cmdDown.Enabled = False
        Else
            If grd.CurrentRowIndex = 0 Then
                Me.cmdUp.Enabled = False
                Me.cmdDown.Enabled = True
            ElseIf grd.CurrentRowIndex = grd.RowCount - 1 Then
                Me.cmdUp.Enabled = True
                Me.cmdDown.Enabled = False
            Else
                Me.cmdUp.Enabled = True
                Me.cmdDown.Enabled = True
            End If
        End If
    End Sub

    Private Sub grd_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellEnter
        SetUpDownEnabled()
    End Sub

    Private Sub SelectTmp()
        Dim oFrm As New frmDgn_TmpSelect
        Dim sIds As String = ""
        Dim sNames As String = ""
        Dim ret As DialogResult = oFrm.ShowAndReturn(m_oTmps, "", sIds, sNames, True)
        If ret = Windows.Forms.DialogResult.OK Then
            Dim aryIds As String()
            Dim arySubNames As String()
            ' The picker returns comma-joined ids and names, and they are paired by position.
            aryIds = sIds.Split(",")
            arySubNames = sNames.Split(",")
            Dim i As Integer
            For i = 0 To aryIds.Length - 1
                ' Templates already in the grid, matched by RtId, are skipped, so adding a
                ' template twice creates no duplicate row. New rows start with Op 0.
                If grd.FindRow(CESEnum_Col.RtId, aryIds(i), 0) = -1 Then
                    grd.RowCount = grd.RowCount + 1
                    grd.SetRow(grd.RowCount - 1, arySubNames(i), 0, aryIds(i))
                End If
            Next i
            ' Selects the last row even when every picked template was already present.
            grd.SelectedRow(grd.RowCount - 1)
        End If
    End Sub
End Class
End Namespace
