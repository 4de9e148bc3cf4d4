' A wizard dialog for defining, testing and saving the ESSmCmd_Fill command of the one table id
' passed to ShowAdnReturn. Load builds a tree of the tables found for that id and their fields,
' then replays a stored command's Spec by checking its field nodes. Each field check adds or
' removes a grid row placed in tree order. Pages 1 to 3 and Next work only while chkAllow is
' checked, and GetSample turns the grid rows, the alias and the three separator boxes into the
' sample shown on the later pages. cmdTest packs the tree selection into a throwaway command, asks
' m_oRepo to parse the example text and sets OK from the result; CmdOk_Click rebuilds the same
' Spec into m_oCmdFill and saves it, or deletes a stored command when chkAllow has been cleared.
Option Strict Off
Option Explicit On
Namespace FenvaVex
Friend Class frmDgn_SmFill
	Inherits BaseDialogForm

    ''' <summary>
    ''' Table id handed in by ShowAdnReturn; Load uses it to fetch the tables and look up a stored
    ''' command, and cmdTest and CmdOk_Click copy it into RtId.
    ''' </summary>
    Private m_sRtId As String '数据表ID

    '短信填报命令对象
    Private m_oCmdFill As New ESSmCmd_Fill
    '短信填报命令存取对象
    Private m_oRepo As New ESSmCmdFillRepo

	'数据表分隔符
    Private m_sSepaSigT As String
    '记录分隔符
    Private m_sSepaSigR As String
    '字段分隔符
    Private m_sSepaSigF As String

    '-------------------------------------
    ' 开始处理：公共方法
    '-------------------------------------
    Public Function ShowAdnReturn(ByVal sRtId As String) As DialogResult
        ' Stored before ShowDialog because the Load handler, which runs inside ShowDialog, reads
        ' it.
        m_sRtId = sRtId

        ShowAdnReturn = Me.ShowDialog()

        If ShowAdnReturn = System.Windows.Forms.DialogResult.OK Then
        End If
    End Function
    '-------------------------------------
    ' 结束处理：公共方法
    '-------------------------------------

    '-------------------------------------
    ' 开始处理：窗体事件
    '-------------------------------------
    Private Sub frmDgn_SmFill_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = System.Windows.Forms.Keys.Space Then
            KeyCode = 0
            ' Marks Space as handled and suppresses its key press, so no KeyPress follows it.
            eventArgs.Handled = True
            eventArgs.SuppressKeyPress = True
        End If
    End Sub
	
	'窗体LOAD
    Private Sub frmDgn_SmFill_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim oRts As ESRtTables

        Dim sTs() As String
        Dim sRs() As String

        Dim oFRt As CESType_FilterRtTable

        Dim i As Integer
        Dim j As Integer

        Dim oFs As ESRtFields
        Dim oRtRepo As ESRtTableRepo

        oRts = New ESRtTables
        oRtRepo = New ESRtTableRepo
        sRs = Nothing
        sTs = Nothing

        ' Any error is reported and ends the load at the exit label, leaving later settings unfilled.
        On Error GoTo ErrHandler

        ' The handler is called directly because setting Unchecked raises no change event when the
        ' box already starts unchecked; either way Next and pages 1 to 3 end up disabled.
        chkAllow.CheckState = CheckState.Unchecked
        chkAllow_CheckStateChanged(chkAllow, New System.EventArgs())

        oRtRepo.Connect(g_newConnState, "", "")

        oFRt = New CESType_FilterRtTable
        oFRt.CreatedOnly = True
        oFRt.RtId = m_sRtId
        ' Fetches the tables for m_sRtId together with their Fields collections, which feed the
        ' tree.
        oRts = oRtRepo.GetAll(m_sRtId, True, True, False)

        If oRts.Count > 0 Then
            For i = 0 To oRts.Count - 1
                ' Table nodes are named "t_" plus the table id and field nodes "f_" plus the field
                ' id; later code strips the prefix with Mid(name, 3) and tells the two kinds apart
                ' by the first letter.
                tv.AddNode("t_" & oRts.Item(i).Id, oRts.Item(i).Name, "", "", "", False, False, False, Nothing)
                tv.Nodes("t_" & oRts.Item(i).Id).Expand()
                oFs = oRts.Item(i).Fields
                For j = 0 To oFs.Count - 1
                    ' Field nodes are later found by GetNode("f_" & id) without naming their
                    ' table, so each field id is relied on to pick a single node across the whole
                    ' tree.
                    tv.AddNode("f_" & oFs.Item(j).Id, oFs.Item(j).Name, "t_" & oRts.Item(i).Id, "", "", False, False, False, Nothing)
                Next
            Next
        End If

        With grd
            ' Grid columns, 1-based in grd.Text: 1 table name, 2 field name, 3 field node name, 4
            ' table id; columns 3 and 4 have zero width and let rows be matched to tree nodes and
            ' grouped by table.
            .ClearCols()

            Call .AddCol(ResourceControl.LoadResString("R28240", "数据表名"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESGCES_None, Ocx11.MyGrid.CESEnum_GridColDataType.ESGCDT_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol(ResourceControl.LoadResString("R28241", "字段名"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESGCES_None, Ocx11.MyGrid.CESEnum_GridColDataType.ESGCDT_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESGCES_None, Ocx11.MyGrid.CESEnum_GridColDataType.ESGCDT_Number, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESGCES_None, Ocx11.MyGrid.CESEnum_GridColDataType.ESGCDT_Number, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

            .RowCount = 0
        End With

        ' m_oRepo is connected once here and then serves lookup, test parsing, the alias
        ' uniqueness check, save and delete.
        Me.m_oRepo.Connect(g_newConnState, "", "")

        ' Returns Nothing when no command is stored for this table, which leads to a fresh
        ' m_oCmdFill in the Else branch; a CmdId of 0 is treated throughout as not yet stored.
        m_oCmdFill = Me.m_oRepo.GetOne(CESEnum_KeyName.ESKN_RTTABLEID, m_sRtId, False)

        If Not m_oCmdFill Is Nothing Then

            ' Spec holds one segment per table separated by "|", each segment being the table id
            ' followed by its checked field ids separated by ","; for "5,7,9|6", fields 7 and 9 of
            ' table 5 are checked and table 6 has none.
            sTs = Split(m_oCmdFill.Spec, "|")
            For i = 0 To UBound(sTs)
                If sTs(i) <> "" Then
                    sRs = Split(sTs(i), ",")
                    ' Starts at 1 because element 0 of each segment is the table id.
                    For j = 1 To UBound(sRs)
                        ' Checking a field here runs the tree handler, which fills the grid (MyTree raises it for the user's checks only).
                        tv.GetNode("f_" & sRs(j)).Checked = True
                        tv_NodeCheckChanged(tv.GetNode("f_" & sRs(j)))
                    Next j
                End If
            Next i

            ' The stored values fill the boxes; checking chkAllow raises its change handler, which
            ' opens pages 1 to 3, and OK is enabled at once because a stored command needs no new
            ' test.
            txtAlias.Text = m_oCmdFill.CmdName
            txtTable.Text = m_oCmdFill.SepaSigT
            txtRec.Text = m_oCmdFill.SepaSigR
            txtField.Text = m_oCmdFill.SepaSigF
            chkAllow.CheckState = CheckState.Checked
            cmdOK.Enabled = True
            txtFormat.Text = GetSample
        Else
            m_oCmdFill = New ESSmCmd_Fill
        End If

        ' An empty box gets the default separator ("/" for tables, ":" for records, "," for
        ' fields); a filled box is set to the command's stored separator.
        txtTable.Text = IIf(txtTable.Text = "", "/", m_oCmdFill.SepaSigT)
        txtRec.Text = IIf(txtRec.Text = "", ":", m_oCmdFill.SepaSigR)
        txtField.Text = IIf(txtField.Text = "", ",", m_oCmdFill.SepaSigF)

        ' These snapshots are taken only here and are what ValidSepaSignal puts back when a
        ' separator box is left blank.
        m_sSepaSigT = txtTable.Text
        m_sSepaSigR = txtRec.Text
        m_sSepaSigF = txtField.Text

        If txtAlias.Text = "" Then
            txtAlias.Text = m_oCmdFill.CmdName
        End If
        ' The R28227 message is filled with the alias, or with the R28220 text when the alias is
        ' empty.
        lblSample.Text = ErrorControl.GetErrMsg(ResourceControl.LoadResString("R28227"), IIf(txtAlias.Text = "", ResourceControl.LoadResString("R28220"), txtAlias.Text))

LABEL_EXIT:
        '对象清零
        oFs = Nothing
        oRts = Nothing
        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume LABEL_EXIT
    End Sub

    Private Sub chkAllow_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAllow.CheckStateChanged
        ' Next and pages 1 to 3 are usable only while chkAllow is checked; page 0 always stays
        ' enabled.
        cmdNext.Enabled = chkAllow.CheckState = System.Windows.Forms.CheckState.Checked
        sstSM.TabPages(1).Enabled = chkAllow.Checked
        sstSM.TabPages(2).Enabled = chkAllow.Checked
        sstSM.TabPages(3).Enabled = chkAllow.Checked
    End Sub
    '-------------------------------------
    ' 结束处理：窗体事件
    '-------------------------------------

    '-------------------------------------
    ' 开始处理：按钮事件
    '-------------------------------------
    '取消事件
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
        ' Advances one page unless already on the last one.
        If sstSM.SelectedIndex < (sstSM.TabPages.Count - 1) Then
            sstSM.SelectedIndex = sstSM.SelectedIndex + 1
        End If
        BtnState()
        ' Reaching page 3 turns OK off, so the example has to pass cmdTest again before it can be
        ' saved.
        If sstSM.SelectedIndex = 3 Then
            cmdOK.Enabled = False
        End If
    End Sub

    Private Sub cmdPre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPre.Click
        If sstSM.SelectedIndex > 0 Then
            sstSM.SelectedIndex = sstSM.SelectedIndex - 1
        End If
        BtnState()
    End Sub
    '-------------------------------------
    ' 结束处理：按钮事件
    '-------------------------------------

    '-------------------------------------
    ' 开始处理：私有方法
    '-------------------------------------
    '控制按钮状态
    Private Sub BtnState()
        ' Previous is off on page 0; Next is off on page 3 and whenever chkAllow is not checked.
        cmdPre.Enabled = sstSM.SelectedIndex <> 0
        cmdNext.Enabled = sstSM.SelectedIndex <> 3 And chkAllow.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub
    '-------------------------------------
    ' 结束处理：私有方法
    '-------------------------------------

    Private Sub tv_NodeCheckChanged(ByVal node As System.Windows.Forms.TreeNode) Handles tv.NodeCheckChanged
        Dim theTrue As Boolean
        Dim i As Integer
        Dim j As Integer

        ' Table nodes push their state down to their fields; field nodes update the grid first and
        ' then their table.
        If Strings.Left(node.Name, 1) = "t" Then
            If node.Checked Then
                For i = 0 To node.Nodes.Count - 1
                    If node.Nodes(i).Checked <> node.Checked Then
                        node.Nodes(i).Checked = node.Checked
                    End If
                Next i
            Else
                ' On uncheck the fields are cleared only when all of them were still checked,
                ' meaning a full table was unchecked; otherwise the table is being cleared by the
                ' field branch below and the other fields keep their checks. Example: with A and B
                ' checked, unchecking B clears the table, which then sees B unchecked and leaves A
                ' alone.
                theTrue = True
                For i = 0 To node.Nodes.Count - 1
                    If Not node.Nodes(i).Checked Then
                        theTrue = False
                        Exit For
                    End If
                Next i
                If theTrue Then
                    For i = 0 To node.Nodes.Count - 1
                        If node.Nodes(i).Checked <> node.Checked Then
                            node.Nodes(i).Checked = node.Checked
                        End If
                    Next i
                End If
            End If
        Else

            ' Adds or removes this field's grid row; the table node is then checked once all its
            ' fields are checked and cleared as soon as one is not.
            TvToGrd(node)

            If node.Checked Then
                theTrue = True
                For Each theNode As System.Windows.Forms.TreeNode In node.Parent.Nodes
                    If theNode.Checked <> node.Checked Then
                        theTrue = False
                        Exit For
                    End If
                Next
                If theTrue Then
                    node.Parent.Checked = node.Checked
                End If
            Else
                If node.Parent.Checked Then
                    node.Parent.Checked = False
                End If
            End If
        End If

        Exit Sub
        Resume LABEL_EXIT
LABEL_EXIT:
    End Sub

    '将主TREE的状态填入数据表信息
    Private Sub TvToGrd(ByRef node As System.Windows.Forms.TreeNode)
        Dim i As Integer

        ' A checked field is inserted at the row RowForInsert computes, carrying table name, field
        ' name, field node name and table id (the parent node name without its "t_" prefix).
        If node.Checked Then
            With grd.Rows
                .Insert(RowForInsert(node), New Object() {node.Parent.Text, node.Text, node.Name, Mid(node.Parent.Name, 3)})
            End With
        Else
            For i = 0 To grd.RowCount - 1
                ' Rows are matched on the field node name column, and only the first match is removed.
                If grd.Text(i, 3) = node.Name Then
                    grd.Rows.RemoveAt(i)
                    Exit For
                End If
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Grows the grid by one row and shifts rows from r downward by copying each cell from the row
    ''' above, columns 1 to ColumnCount; it assigns no result, so it returns False.
    ''' </summary>
    Private Function InsertBlankRow(ByVal r As Integer) As Boolean
        Dim c As Integer
        Dim i As Integer

        With grd
            .RowCount = .RowCount + 1
            For i = .RowCount - 1 To r Step -1
                For c = 1 To .ColumnCount
                    .Text(i, c) = .Text(i - 1, c)
                Next
            Next
        End With

    End Function

    '类似于，新插入的字段的行号
    Private Function RowForInsert(ByVal node As System.Windows.Forms.TreeNode) As Short
        ' Walks tables and fields in tree order and counts the checked fields met before the given
        ' node, returning that count as the grid index so rows follow tree order; the node itself
        ' is not counted because the walk stops on it. Example: a (checked) and b (unchecked) in
        ' the first table, c in the second; checking c gives 1. An error returns -1.
        On Error GoTo ErrHandler

        Dim t As TreeNode
        Dim f As TreeNode
        For Each t In tv.Nodes
            For Each f In t.Nodes
                If f Is node Then
                    Return RowForInsert
                ElseIf f.Checked Then
                    RowForInsert = RowForInsert + 1
                End If
            Next
        Next

LABEL_EXIT:
        Exit Function
ErrHandler:
        RowForInsert = -1
        Resume LABEL_EXIT
    End Function

    '加入一个数据表
    Private Function AddOneTable(ByVal node As System.Windows.Forms.TreeNode, Optional ByVal check As Boolean = False) As Boolean
        Dim f As TreeNode
        Dim i As Integer

        On Error GoTo ErrHandler

        ' Starts at the first field and walks on with NextNode, setting each to the check
        ' argument; errors go to the handler, which returns False, and no path sets True.
        f = node.Nodes(0)

        If check <> f.Checked Then
            f.Checked = check
        End If

        For i = 0 To node.Nodes.Count - 1
            If check <> f.NextNode.Checked Then
                f.NextNode.Checked = check
            End If
            f = f.NextNode
        Next

LABEL_EXIT:
        f = Nothing
        Exit Function
ErrHandler:
        AddOneTable = False
        Resume LABEL_EXIT
    End Function

    '将字段上移
    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
        Dim theRow As Integer

        On Error Resume Next
        ' The top row cannot move up, and a row moves only within its own table, compared by the
        ' table id in column 4.
        If grd.CurrentRowIndex = 0 Then Call grd.Focus() : Exit Sub
        If grd.Text(grd.CurrentRowIndex, 4) <> grd.Text(grd.CurrentRowIndex - 1, 4) Then Call grd.Focus() : Exit Sub
        theRow = grd.CurrentRowIndex
        With grd.Rows
            ' A copy of the current row is inserted above the previous row; the original shifts to
            ' theRow + 1 and is removed there. Example: moving row 2 inserts its copy at 1 and
            ' removes the original, now at 3.
            .Insert(theRow - 1, New Object() {grd.Text(theRow, 1), grd.Text(theRow, 2), grd.Text(theRow, 3), grd.Text(theRow, 4)})
        End With
        grd.Rows.RemoveAt(theRow + 1)
        grd.SelectedRow(theRow - 1)
        grd.Focus()
    End Sub

    '将字段下移
    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        Dim theRow As Integer

        On Error Resume Next
        ' The last row cannot move down, and a row moves only past a row of the same table.
        If Me.grd.CurrentRowIndex = Me.grd.RowCount - 1 Then grd.Focus() : Exit Sub
        If grd.Text(grd.CurrentRowIndex, 4) <> grd.Text(grd.CurrentRowIndex + 1, 4) Then grd.Focus() : Exit Sub
        theRow = grd.CurrentRowIndex
        With grd.Rows
            ' A copy of the next row is inserted at the current position, that row's original
            ' shifts to theRow + 2 and is removed, and the selection follows the moved row to
            ' theRow + 1.
            .Insert(theRow, New Object() {grd.Text(theRow + 1, 1), grd.Text(theRow + 1, 2), grd.Text(theRow + 1, 3), grd.Text(theRow + 1, 4)})
        End With
        grd.Rows.RemoveAt(theRow + 2)
        grd.SelectedRow(theRow + 1)
        grd.Focus()
    End Sub


    Private Sub sstSM_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sstSM.SelectedIndexChanged
        Static iLast As Integer = sstSM.SelectedIndex

        On Error Resume Next
        ' Page 2 shows a freshly built sample; page 3 copies it into the label and the editable
        ' example, and setting txtExample raises its TextChanged handler, which clears any earlier
        ' test result.
        If sstSM.SelectedIndex = 2 Then
            txtFormat.Text = GetSample
        ElseIf sstSM.SelectedIndex = 3 Then
            lblFormat.Text = txtFormat.Text '要先赋值lblFormat，会影响到lblFormat的升缩。
            txtExample.Text = txtFormat.Text
        End If
        Call BtnState()
        iLast = sstSM.SelectedIndex
    End Sub

    Private Function GetSample() As String
        Dim sSpec() As String
        Dim sSpecOrd() As String

        Dim i As Short
        Dim j As Short

        On Error GoTo ErrHandler

        ' With no rows the sample is empty and the grid is left untouched.
        If grd.RowCount = 0 Then GetSample = "" : Exit Function

        ' A blank row is appended so row i can be compared with row i + 1 even for the last real
        ' row; its empty table id makes that row always close its table's run. The blank row is
        ' removed again at the end.
        grd.RowCount = grd.RowCount + 1
        grd.SetRow(grd.RowCount - 1)
        ReDim sSpec(0)
        j = -1
        ' sSpec lists the table ids in tree order, and sSpecOrd receives one text segment per
        ' table at the same index.
        For Each theNode As TreeNode In tv.Nodes
            j = j + 1
            ReDim Preserve sSpec(j)
            sSpec(j) = Mid(theNode.Name, 3)
        Next
        ReDim sSpecOrd(UBound(sSpec))
        For i = 0 To grd.RowCount - 2
            ' Each row adds the field separator, the field name and the sample value "1 "; when
            ' the next row belongs to another table, the run without its leading separator is
            ' stored for that table and reset.
            GetSample = GetSample & txtField.Text & grd.Text(i, 2) & " " & "1 "
            If (i < grd.RowCount - 1 And Not (grd.Text(i, 4) = grd.Text(i + 1, 4))) Or i = grd.RowCount - 1 Then
                For j = 0 To UBound(sSpec)
                    If grd.Text(i, 4) = sSpec(j) Then
                        sSpecOrd(j) = Mid(GetSample, 2)
                        GetSample = ""
                        Exit For
                    End If
                Next j
            End If
        Next
        ' Segments are joined in tree order with the table separator, so a table without rows
        ' leaves an empty segment between two separators.
        For i = 0 To UBound(sSpec)
            GetSample = GetSample & txtTable.Text & sSpecOrd(i)
        Next i
        ' Example: alias X, table separator "/", field separator ",", rows A and B of the first
        ' table and C of the second give "X # A 1 ,B 1 /C 1 ".
        GetSample = txtAlias.Text & " # " & Mid(GetSample, 2)

        grd.Rows.RemoveAt(grd.RowCount - 1)

LABEL_EXIT:
        Exit Function
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume LABEL_EXIT
    End Function


    Private Sub txtExample_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExample.TextChanged
        ' Any edit to the example hides both parse-result labels and clears the parsed text, so an
        ' earlier test result never stands for new text.
        lblPhraseNot.Visible = False
        lblPhrase.Visible = False
        txtPhrase.Text = ""
    End Sub

    Private Sub txtField_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtField.Leave
        On Error Resume Next
        ' Each separator box is validated when focus leaves it.
        Call ValidSepaSignal(txtField)
    End Sub

    Private Sub txtRec_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRec.Leave
        On Error Resume Next
        Call ValidSepaSignal(txtRec)
    End Sub

    Private Sub txtTable_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTable.Leave
        On Error Resume Next
        Call ValidSepaSignal(txtTable)
    End Sub

    '检验分隔符设置是否正确
    Private Function ValidSepaSignal(ByVal theTxt As MetroFramework.Controls.MetroTextBox) As Boolean
        Dim sTg As String

        On Error Resume Next
        ' The message names the kind of separator by the box's Name; any box other than txtTable
        ' and txtRec counts as the field box.
        If theTxt.Name = "txtTable" Then sTg = ResourceControl.LoadResString("R28242", "表") '表
        If theTxt.Name = "txtRec" Then sTg = ResourceControl.LoadResString("R28243", "记录") '记录
        If theTxt.Name <> "txtTable" And theTxt.Name <> "txtRec" Then
            sTg = ResourceControl.LoadResString("R28244", "字段") '字段
        End If
        ' A blank separator is reported, replaced with the value snapshotted at load and selected
        ' for re-entry; the result is False.
        If Trim(theTxt.Text) = "" Then
            Call ErrorControl.EchoMsg(sTg & ResourceControl.LoadResString("R28245", "间分隔符不能为空白")) '【表|记录|字段】间分隔符不能为空白
            If theTxt.Name = "txtTable" Then txtTable.Text = m_sSepaSigT Else If theTxt.Name = "txtRec" Then txtRec.Text = m_sSepaSigR Else txtField.Text = m_sSepaSigF
            theTxt.Focus()
            theTxt.SelectionStart = 0
            theTxt.SelectionLength = Len(theTxt.Text)
            Exit Function
        End If
        ' Separators are compared after trimming, and any two equal ones among the three give a
        ' message naming the clashing pair and a False result.
        If Trim(txtTable.Text) = Trim(txtRec.Text) Then ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R28251", "@ 间分隔符和 @ 间分隔符重复了"), ResourceControl.LoadResString("R28242", "表"), ResourceControl.LoadResString("R28243", "记录"))) : Exit Function '@间分隔符和@间分隔符重复了
        If Trim(txtTable.Text) = Trim(txtField.Text) Then ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R28251"), ResourceControl.LoadResString("R28242"), ResourceControl.LoadResString("R28244"))) : Exit Function
        If Trim(txtRec.Text) = Trim(txtField.Text) Then ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R28251"), ResourceControl.LoadResString("R28243"), ResourceControl.LoadResString("R28244"))) : Exit Function
        ' The sample is rebuilt and True returned only when all checks pass; CmdOk_Click passes
        ' txtTable, so there the blank check covers that box alone while the duplicate checks
        ' cover all three.
        txtFormat.Text = GetSample
        lblFormat.Text = txtFormat.Text
        Return True
    End Function

    '测试用户所编写短信条件的合法性
    Private Sub cmdTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTest.Click
        Dim theCmd As ESSmCmd_Fill
        Dim theDtls As String
        Dim aP As String
        theCmd = New ESSmCmd_Fill

        On Error GoTo ErrHandler

        ' A throwaway command mirrors what CmdOk_Click would save, so the example is parsed
        ' against the current selection and separators without touching m_oCmdFill.
        With theCmd
            .RtId = m_sRtId
            For Each theT As TreeNode In tv.Nodes
                ' Every table adds a segment even with no fields checked; the leading "|" is
                ' stripped afterwards.
                .Spec = .Spec & "|" & Mid(theT.Name, 3)
                For Each theF As TreeNode In theT.Nodes
                    If theF.Checked Then
                        .Spec = .Spec & "," & Mid(theF.Name, 3)
                    End If
                Next
            Next
            If .Spec <> "" Then .Spec = .Spec.Substring(1)
            .SepaSigT = txtTable.Text
            .SepaSigR = txtRec.Text
            .SepaSigF = txtField.Text
            .CmdName = Trim(txtAlias.Text)
        End With

        theDtls = ""
        aP = ""
        ' parseXml2 decides whether the example parses and fills a details string that parseStr2
        ' turns into the text shown in txtPhrase; OK follows the parse result, and any error ends
        ' the test at the exit label with no message.
        lblPhrase.Visible = m_oRepo.parseXml2(theCmd, txtExample.Text, theDtls)
        lblPhraseNot.Visible = Not lblPhrase.Visible
        m_oRepo.parseStr2(theCmd, theDtls, aP)
        txtPhrase.Text = aP
        cmdOK.Enabled = lblPhrase.Visible
LABEL_EXIT:
        theCmd = Nothing
        Exit Sub
ErrHandler:
        Resume LABEL_EXIT
    End Sub

    '保存条件到库中
    Private Sub CmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim ts() As String

        Dim i As Integer
        Dim j As Integer

        ' With no stored command and chkAllow off there is nothing to save or delete, so OK is
        ' simply turned off.
        If m_oCmdFill.CmdId = 0 And chkAllow.CheckState <> CheckState.Checked Then Me.cmdOK.Enabled = False : Exit Sub
        On Error GoTo ErrHandler
        If Not ValidSepaSignal(txtTable) Then
            Exit Sub
        End If
        ' ValidSFS also returns False when the grid is empty, so a command without fields is not
        ' saved.
        If Not ValidSFS() Then Exit Sub

        With m_oCmdFill
            If .CmdId <> 0 Then
                ' Clearing chkAllow on a stored command offers to delete it; whether or not the
                ' user agrees, the dialog stays open with OK disabled.
                If chkAllow.CheckState = CheckState.Unchecked Then
                    '原先开启的短信填报模板被关闭，将其数据项清除
                    If MsgBox(ResourceControl.LoadResString("R28237", "是否要取消使用短信填报本模板？"), MsgBoxStyle.OkCancel, ResourceControl.LoadResString("R14")) = vbOK Then
                        ' A failed delete is raised with the repository's own error number and
                        ' text so the handler reports it.
                        If Not m_oRepo.Delete(m_oCmdFill.CmdId) Then
                            Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
                        End If
                        Call ErrorControl.EchoMsg(ResourceControl.LoadResString("R28235", "删除成功"))
                    End If
                    Call Me.BtnState()
                    cmdOK.Enabled = False
                    Exit Sub
                End If
            End If
            ' The Spec is rebuilt from the tree the same way cmdTest builds it, so the saved
            ' command matches the one that was tested.
            .RtId = m_sRtId
            .Spec = ""
            For Each theT As TreeNode In tv.Nodes
                .Spec = .Spec & "|" & Mid(theT.Name, 3)
                For Each theF As TreeNode In theT.Nodes
                    If theF.Checked Then
                        .Spec = .Spec & "," & Mid(theF.Name, 3)
                    End If
                Next
            Next
            If .Spec <> "" Then .Spec = .Spec.Substring(1)
            .SepaSigT = txtTable.Text
            .SepaSigR = txtRec.Text
            .SepaSigF = txtField.Text
            .CmdName = Trim(txtAlias.Text)
            ' CmdType 1 and the login's app id are set on every save.
            .CmdType = 1
            .AppId = g_newConnState.loginInfo.appId
        End With

        ' A failed save is raised with the repository's error and the dialog stays open; on
        ' success a message is shown and the form closes.
        If Not m_oRepo.Save(m_oCmdFill) Then
            Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
        Else
            Call ErrorControl.EchoMsg(ResourceControl.LoadResString("R28238", "保存成功"))
        End If

        Me.Close()

LABEL_EXIT:
        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume LABEL_EXIT
    End Sub
 
    '检查名称、别名是否已经被占用
    Private Function ValidSFS() As Boolean

        On Error GoTo ErrHandler
        ' An empty grid leaves the result False with no message.
        If grd.RowCount = 0 Then Exit Function
        ' The uniqueness check runs only when the alias differs from the command's stored name; a
        ' clash is raised as an error, so the handler shows it and the result stays False.
        If m_oCmdFill.CmdName <> Trim(txtAlias.Text) Then
            If Not m_oRepo.CheckUnique(m_oCmdFill, Trim(txtAlias.Text)) Then
                Err.Raise(vbObjectError + 28239, , ErrorControl.GetErrMsg(ResourceControl.LoadResString("R28239", " 这个代号已经被其他模板用过了"), Trim(txtAlias.Text))) '此代号已经被其他模板使用了
            End If
        End If

        ValidSFS = True

LABEL_EXIT:
        Exit Function
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume LABEL_EXIT
    End Function
    '-------------------------------------
    ' 结束处理：按钮事件
    '-------------------------------------
End Class
End Namespace
