' Runs a modal dialog that edits a workflow task's name and, when the task sits at a flow join,
' whether it waits on data conditions and which data items those are. ShowAndReturn stores the
' task and mode flags, shrinks the form when no join applies, and shows the dialog. Load fills the
' condition combo and grid from the repository for the task's RtId, then InitData ticks rows
' matching the task's existing conditions. CmdOk validates the input, writes it onto the task and
' returns OK, so ShowAndReturn hands the task back through its ByRef parameter.
Imports ESCore
Imports ESCore.DAO
Imports ESMbCore

Namespace FenvaVex
Friend Class frmDgn_wfJoint
    Inherits BaseDialogForm
    ''' <summary>
    ''' 本窗口创建的任务
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_oWfTask As New cWfTask

    ''' <summary>
    ''' Used only in Load, to fetch the data items offered in the grid.
    ''' </summary>
    Dim m_oRepo As New cWorkflowRepo

    ''' <summary>
    ''' Taken from task.RtId in ShowAndReturn; used as the repository query key and written back
    ''' onto the task on OK.
    ''' </summary>
    Dim m_sRtId As String

    ''' <summary>
    ''' 已经存在的任务名称。用逗号隔开
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_sTasksExists As String

	''' <summary>
	''' Decides whether the combo and grid are filled, whether the tab is shown and whether the form
	''' is shrunk.
	''' </summary>
	Dim m_bInJoint As Boolean '是不是在流程汇合
    ''' <summary>
    ''' 是不是新建任务
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_bNew As Boolean

    Private Sub cboCond_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCond.SelectedIndexChanged
        If (Not m_bInJoint) Then Exit Sub
        ' Choosing the item with data 0 passes column 0 and False to CheckedAllCol on the grid.
        If cboCond.ItemData = 0 Then
            grd.CheckedAllCol(0, False, True)
        End If
    End Sub

    Private Sub CmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim i As Integer

        On Error Resume Next
        
        If PubFunc.ClearSpecChar(txtTaskName.Text) = "" Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R35088"), True, ResourceControl.LoadResString("R14")) 
            txtTaskName.Focus() : Exit Sub
        End If

        Dim s As String = String.Concat(",", m_sTasksExists, ",")
        ' Both sides are wrapped in commas, so only whole names match: with existing "A,B", s is
        ' ",A,B," and the name "B" gives ",B," and is rejected, while "AB" gives ",AB," and
        ' passes.
        If InStr(1, s , String.Concat(",", PubFunc.ClearSpecChar(txtTaskName.Text), ",")) >0 Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R35089"), True, ResourceControl.LoadResString("R14"))
            txtTaskName.Focus() : Exit Sub
        End If

        ' When data conditions are on, at least one row must be ticked before the task is changed.
        If m_bInJoint AndAlso CBool(cboCond.ItemData) Then
            Dim bAnyChecked As Boolean = False
            For i = 0 To grd.RowCount - 1
                If grd.Checked(i) Then bAnyChecked = True
            Next
            If Not bAnyChecked Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R34812"), True, ResourceControl.LoadResString("R14"))
                grd.Focus() : Exit Sub
            End If
        End If

        With m_oWfTask
            .TName = PubFunc.ClearSpecChar(txtTaskName.Text)
            .RtId = m_sRtId
            ' The old conditions are dropped so the task keeps only the rows ticked now, including
            ' those InitData ticked on load.
            .JointConds.Clear()

            If m_bInJoint Then
                .IfJointData = CBool(cboCond.ItemData)
                If .IfJointData Then
                    For i = 0 To grd.RowCount - 1
                        If grd.Checked(i) Then
                            Dim oJointCond As New CESType_wftJointCond
                            ' Column 2 holds the id, column 1 the data item name and column 3 the
                            ' target name, matching the order SetRow fills in Load.
                            oJointCond.RtfId = CInt(grd.Text(i, 2))
                            oJointCond.RtfName = grd.Text(i, 3)
                            oJointCond.DtName = grd.Text(i, 1)
                            .JointConds.Add(oJointCond)
                        End If
                    Next
                    If .JointConds.Count <=0 Then
                        ErrorControl.EchoMsg(ResourceControl.LoadResString("R34812"), True, ResourceControl.LoadResString("R14"))
                        grd.Focus() : Exit Sub
                    End If
                End If
            Else
                ' Outside a join the task keeps no data condition, and its condition list is
                ' already empty.
                .IfJointData = False
            End If

        End With

        ' ShowAndReturn reads this result to decide whether to pass the task back.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmDgn_wfJoint_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
   
        cboCond.Clear()

        If m_bInJoint Then
            Dim i As Integer
            For i = 0 To 1
                ' Adds items with data 0 and 1, captioned by resources R34805 and R34806.
                cboCond.AddItem(i, ResourceControl.LoadResString("R" & 34805 + i), True)
            Next

            With grd
                .Rows.Clear()
                .ClearCols()

                .AddCol(ResourceControl.LoadResString("R35079", "选择提交表单"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.GET_Text, Ocx11.MyGrid.CESEnum_GridColDataType.GDT_String, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
                ' The zero-width id column is the one InitData searches with FindRow.
                .AddCol("rtfId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GET_Text, Ocx11.MyGrid.CESEnum_GridColDataType.GDT_String, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString("R35080", "选择数据项"), 200, Ocx11.MyGrid.CESEnum_GridColEditStyle.GET_Text, Ocx11.MyGrid.CESEnum_GridColDataType.GDT_String, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
                .ChkMultiSelect = True
            End With

            Dim oDts As New cWftDataTrans
            m_oRepo.Connect(ModUIPubDef.g_newConnState, "", "")
            ' A Nothing result is turned into an error carrying the repository's own number and
            ' description.
            oDts = m_oRepo.GetDtFlds(m_sRtId)
            If oDts Is Nothing Then
                Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
            End If
            grd.RowCount = oDts.Count

            For i = 0 To oDts.Count - 1
                grd.SetRow(i, oDts.Item(i).DtName, oDts.Item(i).RtfIdTo, oDts.Item(i).RtfNameTo)
            Next

            oDts = Nothing
        End If

        txtTaskName.Text = m_oWfTask.TName

		' InitData looks rows up in the grid, so it must run after the grid is filled above; new
		' tasks have no conditions to restore.
		If m_bNew = False Then
			'初始化界面
			Call InitData
		End If

		SSTab1.Visible = m_bInJoint
    End Sub

    Private Sub InitData()
        On Error Resume Next

        With m_oWfTask
            ' The combo shows 1 only when the form is at a join and the task already uses data
            ' conditions; otherwise 0.
            Me.cboCond.ItemData = IIf(m_bInJoint And .IfJointData, 1, 0)

            If m_bInJoint Then
                Dim i As Integer
                Dim iRow As Integer
                For i = 0 To .JointConds.Count-1
                    ' A condition whose id is not in the current grid gives -1 and is skipped, so
                    ' it is lost on the next OK.
                    iRow = grd.FindRow(2, m_oWfTask.JointConds.Item(i).RtfId, 0)
                    If iRow > -1 Then
                        grd.Checked(iRow) = True
                    End If
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Flags must be set before ShowDialog, because Load reads them.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef task As cWfTask, ByVal bNew As Boolean, ByVal tasksExists As String, ByVal inJoint As Boolean) As System.Windows.Forms.DialogResult
        m_oWfTask = task
        m_sRtId = task.RtId
        m_bNew = bNew
        m_sTasksExists = tasksExists
        m_bInJoint = inJoint
        
        If Not m_bInJoint Then
            ' Without a join the tab is hidden, so the form and both buttons move up by the tab's
            ' height.
            Me.Height = Me.Height - SSTab1.Height
            cmdOk.Top = cmdOk.Top - SSTab1.Height
            cmdCancel.Top = cmdCancel.Top - SSTab1.Height
		End If
		
        Dim result As DialogResult = ShowDialog()
        If result = DialogResult.OK Then
            ' The caller's variable is reassigned only on OK.
            task = m_oWfTask
        End If

        ' The field is cleared once the dialog has closed.
        m_oWfTask = Nothing
        Return result
    End Function
End Class
End Namespace
