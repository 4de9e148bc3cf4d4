Option Strict Off
Option Explicit On

Namespace FenvaVex
''' <summary>
''' The frame the formula dialogs share (frmDgn_RuleQry, frmDgn_RuleUpd, frmDgn_RuleCase, frmDgn_RuleDet,
''' frmDgn_RuleInsSysDT, frmDgn_RuleNewWord): the name, when the rule runs (Op), the workflow tasks it
''' runs in, a target (cboTarget: a table or a template), a grid of fields (col 0 the field, col 1 its
''' value, expression or destination), the condition (txtCond, "..." opens the expression editor) and
''' Save / Save as / Cancel. A dialog fills its own parts in LoadRule and reads them in SaveRule.
''' </summary>
Friend Class frmDgn_RuleEdit
    Inherits BaseDialogForm
    Protected txtName As New TextBox
    Protected chkOp As New CheckedListBox
    Protected grdTask As New Ocx11.MyGrid
    Protected lblTarget As New Label
    Protected WithEvents cboTarget As New ComboBox
    Protected lblTarget2 As New Label
    Protected WithEvents cboTarget2 As New ComboBox
    Protected grdFld As New DataGridView
    Protected txtCond As New TextBox
    Protected WithEvents cmdCond As New Button
    Protected lblExtra As New Label
    Protected txtExtra As New TextBox
    Protected WithEvents cmdOk As New Button
    Protected WithEvents cmdSaveAs As New Button
    Protected WithEvents cmdCancel As New Button
    ''' <summary>The pickers beside cboTarget, cboTarget2 and txtExtra; a dialog that has one shows it.</summary>
    Protected WithEvents cmdTarget As New Button With {.Name = "cmdTarget"}
    Protected WithEvents cmdTarget2 As New Button With {.Name = "cmdTarget2"}
    Protected WithEvents cmdExtra As New Button With {.Name = "cmdExtra"}
    Protected m_sRuleId As String = ""
    Protected m_sRtId As String = ""
    Protected m_sRtName As String = ""
    Protected m_bHasWf As Boolean
    Protected m_oWfTasks As cWfTasks
    Protected m_iRuleType As Integer
    Protected m_bSaveAs As Boolean
    Protected m_oRule As cRuleBase

    Public Sub New()
        MyBase.New()
        Me.Size = New Drawing.Size(640, 600)
        Me.Text = "表间公式"
        Dim y As Integer = 10
        AddRow("名称", txtName, y, 25)
        AddRow("执行时机", chkOp, y, 110)
        chkOp.CheckOnClick = True
        AddRow("流程任务", grdTask, y, 70)
        AddRow("", cboTarget, y, 25) : lblTarget = Me.Controls(Me.Controls.Count - 2)
        AddRow("", cboTarget2, y, 25) : lblTarget2 = Me.Controls(Me.Controls.Count - 2)
        cboTarget.DropDownStyle = ComboBoxStyle.DropDownList
        cboTarget2.DropDownStyle = ComboBoxStyle.DropDownList
        AddRow("字段", grdFld, y, 150)
        grdFld.Columns.Add("f", "字段") : grdFld.Columns.Add("v", "值/表达式")
        grdFld.Columns(0).Width = 200 : grdFld.Columns(1).Width = 260
        AddRow("条件", txtCond, y, 25)
        txtCond.Width -= 40
        cmdCond.Text = "..." : cmdCond.SetBounds(txtCond.Right + 5, txtCond.Top, 35, 25) : Me.Controls.Add(cmdCond)
        AddRow("", txtExtra, y, 25) : lblExtra = Me.Controls(Me.Controls.Count - 2)
        cmdOk.Text = "保存" : cmdSaveAs.Text = "另存为" : cmdCancel.Text = "取消"
        For Each b As Button In New Button() {cmdOk, cmdSaveAs, cmdCancel}
            b.SetBounds(290 + Me.Controls.OfType(Of Button).Count() * 110 - 110, y + 5, 100, 28)
            Me.Controls.Add(b)
        Next
        Me.ClientSize = New Drawing.Size(620, y + 45)
        For Each p In {Tuple.Create(CType(cboTarget, Control), cmdTarget), Tuple.Create(CType(cboTarget2, Control), cmdTarget2), Tuple.Create(CType(txtExtra, Control), cmdExtra)}
            p.Item1.Width -= 40
            p.Item2.Text = "..." : p.Item2.Visible = False
            p.Item2.SetBounds(p.Item1.Right + 5, p.Item1.Top, 35, 25) : Me.Controls.Add(p.Item2)
        Next
        txtName.Name = "txtName" : chkOp.Name = "chkOp" : cboTarget.Name = "cboTarget" : grdFld.Name = "grdFld" : txtCond.Name = "txtCond" : cmdOk.Name = "cmdOk"
    End Sub

    ''' <summary>
    ''' The choices of when a rule runs: enumRuleOP for a fetch rule but 定时执行 (a fetch, cRuleQry, keeps no interval),
    ''' Enum_RuleOp for a write-back rule, each under the text frmDgn_Rules shows for its code (l.Tag holds the items' codes).
    ''' </summary>
    Friend Shared Sub FillOps(ByVal l As CheckedListBox, ByVal ruleType As Integer)
        l.Items.Clear()
        Dim codes As New List(Of Integer)
        If ruleType = Enum_RuleType.RTypeDgn OrElse ruleType = Enum_RuleType.RTypeDgn_CadReader Then
            For Each op As enumRuleOP In [Enum].GetValues(GetType(enumRuleOP))
                If op = enumRuleOP.enumRule_Change_beTimeJudgeStart Then Continue For
                l.Items.Add(LoadResString("R" & (36303 + CInt(op)), op.ToString().Replace("enumRule_Change_", ""))) : codes.Add(op)
            Next
        Else
            For Each op As Enum_RuleOp In [Enum].GetValues(GetType(Enum_RuleOp))
                l.Items.Add(LoadResString(If(op = Enum_RuleOp.RuleOpApp, "R36303", "R" & (36311 + CInt(op))), op.ToString())) : codes.Add(op)
            Next
        End If
        l.Tag = codes
    End Sub

    ''' <summary>The codes of the items checked in l (filled by FillOps), comma-separated.</summary>
    Friend Shared Function GetOps(ByVal l As CheckedListBox) As String
        Dim op As String = ""
        For Each i As Integer In l.CheckedIndices
            op = PubFunc.AppItemToList(CStr(CType(l.Tag, List(Of Integer))(i)), op, ",", False)
        Next
        Return op
    End Function

    Private Sub AddRow(ByVal caption As String, ByVal c As Control, ByRef y As Integer, ByVal h As Integer)
        Dim l As New Label With {.Text = caption, .AutoSize = False}
        l.SetBounds(10, y + 3, 90, 20)
        c.SetBounds(105, y, 500, h)
        Me.Controls.Add(l) : Me.Controls.Add(c)
        y += h + 8
    End Sub

    ''' <summary>Opens the dialog on rule ruleId (empty: a new rule); oRule the rule saved.</summary>
    Protected Function ShowEditor(ByVal ruleId As String, ByVal rtId As String, ByVal rtName As String, ByVal hasWf As Boolean, ByVal wfTasks As cWfTasks,
                                  ByVal ruleType As Integer, ByRef isSaveAs As Boolean, ByRef oRule As cRuleBase) As DialogResult
        m_sRuleId = ruleId : m_sRtId = rtId : m_sRtName = rtName : m_bHasWf = hasWf : m_oWfTasks = wfTasks : m_iRuleType = ruleType
        Dim r = MyBase.ShowAndReturn()
        isSaveAs = m_bSaveAs
        oRule = m_oRule
        Return r
    End Function

    Private Sub frmDgn_RuleEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            FillOps(chkOp, m_iRuleType)
            m_oRule = LoadRule(m_sRuleId)
            If m_oRule Is Nothing Then Me.Close() : Exit Sub
            If m_sRtName <> "" Then Me.Text = Me.Text & " - " & m_sRtName   ' the update and message editors are given no template name
            txtName.Text = m_oRule.RuleName
            txtCond.Text = m_oRule.FilterCond
            For i As Integer = 0 To chkOp.Items.Count - 1
                chkOp.SetItemChecked(i, ItemExists(CStr(CType(chkOp.Tag, List(Of Integer))(i)), m_oRule.Op, ","))
            Next
            grdTask.Enabled = m_bHasWf
            If m_bHasWf Then ModUiExpFunc.SetForm_RuleTasks(m_oRule.WftNames, m_oWfTasks, grdTask)
            cmdSaveAs.Enabled = m_sRuleId <> ""
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, Me.Text, 0)
            Me.Close()
        End Try
    End Sub

    ''' <summary>The rule (read back from the database, or new), with the dialog's own parts filled.</summary>
    Protected Overridable Function LoadRule(ByVal ruleId As String) As cRuleBase
        Return Nothing
    End Function

    ''' <summary>Saves the rule (Add when its RuleId is empty); False with the error shown when it fails.</summary>
    Protected Overridable Function SaveRule(ByVal rule As cRuleBase) As Boolean
        Return False
    End Function

    ''' <summary>The grid's rows whose field is set, as "field=value" lines.</summary>
    Protected Function GridSpec() As String
        Dim s As New Xml.XmlDocument
        s.LoadXml("<fs/>")
        For Each r As DataGridViewRow In grdFld.Rows
            If Not r.IsNewRow AndAlso CStr(r.Cells(0).Value) <> "" Then
                Dim x = s.CreateElement("f")
                x.SetAttribute("n", CStr(r.Cells(0).Value))
                x.SetAttribute("v", CStr(r.Cells(1).Value))
                s.DocumentElement.AppendChild(x)
            End If
        Next
        Return s.OuterXml
    End Function

    Protected Sub GridFromSpec(ByVal spec As String)
        grdFld.Rows.Clear()
        If spec = "" Then Exit Sub
        Dim s As New Xml.XmlDocument
        s.LoadXml(spec)
        For Each x As Xml.XmlElement In s.DocumentElement.ChildNodes
            grdFld.Rows.Add(x.GetAttribute("n"), x.GetAttribute("v"))
        Next
    End Sub

    ''' <summary>Sets the grid's first column to a pick list of names (the fields of the target).</summary>
    Protected Sub SetFieldChoices(ByVal names As IEnumerable(Of String))
        Dim keep = GridSpec()
        Dim c As New DataGridViewComboBoxColumn With {.Name = "f", .HeaderText = grdFld.Columns(0).HeaderText, .Width = 200}
        For Each n In names : c.Items.Add(n) : Next
        grdFld.Columns.RemoveAt(0)
        grdFld.Columns.Insert(0, c)
        Dim s As New Xml.XmlDocument
        s.LoadXml(keep)
        grdFld.Rows.Clear()
        For Each x As Xml.XmlElement In s.DocumentElement.ChildNodes
            If c.Items.Contains(x.GetAttribute("n")) Then grdFld.Rows.Add(x.GetAttribute("n"), x.GetAttribute("v"))
        Next
    End Sub

    Private Sub cmdCond_Click(sender As Object, e As EventArgs) Handles cmdCond.Click
        Dim exp As String = txtCond.Text
        If CMControl.InputExp(exp, False, 0, Enum_esExpUseFor.esExpForAll, Enum_ExpDataType.esExt_Boolean, "", m_sRtId) Then txtCond.Text = exp
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ClickedCancelButton()
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        Save(False)
    End Sub

    Private Sub cmdSaveAs_Click(sender As Object, e As EventArgs) Handles cmdSaveAs.Click
        Dim newName = InputText(LoadResString("R40102", "输入新公式的名称："), LoadResString("R14"), txtName.Text & "_1", "", False, False, False)
        If Len(newName) = 0 OrElse newName = txtName.Text Then Exit Sub
        txtName.Text = newName
        Save(True)
    End Sub

    Private Sub Save(ByVal saveAs As Boolean)
        Try
            If Trim(txtName.Text) = "" Then
                ErrorControl.EchoMsg(LoadResString("R36336", "请输入公式名称"))
                txtName.Focus()
                Exit Sub
            End If
            Dim r = m_oRule
            r.RuleName = Trim(txtName.Text)
            r.RtId = m_sRtId
            r.RuleType = m_iRuleType
            r.FilterCond = txtCond.Text
            Dim op As String = GetOps(chkOp)
            If op = "" Then
                ErrorControl.EchoMsg(LoadResString("R36356", "请选择公式的执行时机"))
                Exit Sub
            End If
            r.Op = op
            If m_bHasWf Then
                Dim tNames As String = "", msg As String = ""
                r.WftIds = ModUiExpFunc.GetRuleProp_Tids(grdTask, tNames, msg)
                r.WftNames = tNames
                If msg <> "" AndAlso MsgBox(msg, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            End If
            If saveAs Then r.RuleId = ""
            r.MakeDesc()
            If Not SaveRule(r) Then
                If saveAs Then r.RuleId = m_sRuleId
                Exit Sub
            End If
            m_bSaveAs = saveAs
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, Me.Text, 0)
        End Try
    End Sub
End Class
End Namespace
