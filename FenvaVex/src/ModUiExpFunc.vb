' Helpers for rule dialogs: saving a rule under a new name, rendering a rule description stored as
' colored-segment XML, RTF or plain text, filling and reading a checkable task grid, and opening
' the expression designer. SetForm_RuleTasks puts task names in grid column 1 and task ids in
' column 2, and GetRuleProp_Tids reads that same layout back.
Option Strict Off
Option Explicit On

Imports ESRule
Imports Ocx11
Imports ESCore


Namespace FenvaVex
Module ModUiExpFunc
    Public Sub ClickBtn_RuleSaveAs(ByRef f As Form, ByRef rule As cRuleQry, txtName As String)
        Dim newName As String

        ' The suggested name gets "_1" only when txtName equals the rule's current name. An empty
        ' answer or an unchanged name does nothing.
        newName = InputText(LoadResString("R40102", "输入新公式的名称："), LoadResString("R14"), _
            (txtName & IIf(txtName = rule.RuleName, "_1", "")), "", False, False, False)
        If Len(newName) = 0 Then Exit Sub

        If newName = rule.RuleName Then Exit Sub

        Dim ruleRepo As cRuleQryRepo
        ' Clearing RuleId makes Add store a new record instead of overwriting the original. If the
        ' uniqueness check fails, the old name is put back.
        rule.RuleId = ""
        Dim oldName As String = rule.RuleName
        rule.RuleName = newName
        ruleRepo = New cRuleQryRepo

        ruleRepo.Connect(g_newConnState, "", "")
        Dim msg As String = ""
        If Not ruleRepo.CheckUnique(rule, msg) Then
            ErrorControl.EchoMsg(msg)
            rule.RuleName = oldName
            Exit Sub
        End If
        If Not ruleRepo.Add(rule, Nothing, "", "") Then
            ErrorControl.EchoError(ruleRepo.ErrNumber, ruleRepo.ErrDescription, f.Text, True, 0)
        Else
            f.DialogResult = System.Windows.Forms.DialogResult.OK
            f.Close()
        End If
    End Sub

    ''' <summary>
    ''' xml字符串
    ''' </summary>
    Public Sub ShowRuleDescription(ByRef rtx As System.Windows.Forms.RichTextBox, ruleDesc As String)
        Dim curIndex, len_, offset, selLen As Integer
        Dim xelm As System.Xml.XmlElement
        Dim xDoc As New System.Xml.XmlDocument
        Dim txt As String

        Try
            If Len(ruleDesc) = 0 Then
                rtx.Rtf = ""
                Exit Sub
            End If

            ' Encoded breaks become CRLF and then LF. This matches the RichTextBox's
            ' single-character line breaks, so InStr positions line up with selection indexes.
            ruleDesc = Replace(ruleDesc, "&#xD;&#xA;", vbCrLf, compare:=CompareMethod.Binary)
            ruleDesc = Replace(ruleDesc, vbCrLf, vbLf, compare:=CompareMethod.Binary)
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(ruleDesc)
            Dim headElm As System.Xml.XmlElement = xDoc.DocumentElement
            ' A root without children holds the whole description in its txt attribute. It is
            ' tried as RTF first and shown as plain text if rejected.
            If headElm.ChildNodes.Count = 0 Then
                Try
                    rtx.Rtf = headElm.GetAttribute("txt")
                Catch ex As Exception
                    rtx.Text = headElm.GetAttribute("txt")
                End Try

                xDoc = Nothing
                Exit Sub
            End If

            ' Each child names a substring of the root text and an r,g,b color, and only its first
            ' occurrence is colored. For example, with root "a > b" and child "b", InStr returns 5
            ' and the selection starts at index 4 with length 1.
            rtx.Text = headElm.GetAttribute("txt")
            txt = rtx.Text
            For Each xelm In headElm.ChildNodes
                curIndex = InStr(txt, xelm.GetAttribute("txt"), compare:=CompareMethod.Binary)
                len_ = Len(xelm.GetAttribute("txt"))
                If curIndex Then
                    rtx.Select(curIndex - 1 - offset, len_)

                    selLen = 0
                    ' When the control reports a different selection length, the difference trims
                    ' the selection, and half of it accumulates in offset to shift later
                    ' selections.
                    If rtx.SelectionLength <> len_ Then
                        selLen = rtx.SelectionLength - len_
                        rtx.SelectionLength = len_ - selLen
                        offset = offset + selLen / 2 ' 备注：每一次字符重画后，导致光标紊乱，需要考虑光标偏移，否则因用户点击过文档，光标偏移量被记住，字体颜色将变的不正确正
                    End If
                    rtx.SelectionColor = Color.FromArgb(xelm.GetAttribute("r"), xelm.GetAttribute("g"), _
                        xelm.GetAttribute("b"))

                    If selLen > 0 Then
                        rtx.SelectionLength = Len(txt)
                        rtx.SelectionFont = rtx.Font
                    End If
                    rtx.SelectionLength = 0
                End If
            Next
        Catch exXml As Xml.XmlException
            Try
                rtx.Rtf = ruleDesc
            Catch exRtf As ArgumentException
                rtx.Text = ruleDesc
            End Try
        Catch exArg As ArgumentException
            rtx.Text = ruleDesc
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, "", True, 0)
        Finally
            xDoc = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 转换动作主键如a,b,b为与cWfTasks ItemKeyName对应的值
    ''' </summary>
    Public Function GetRuleProp_Tids(ByRef grd As Ocx11.MyGrid, ByRef tNames As String, ByRef errMsg As String) As String
        ' Comma-joins the column 2 ids of checked rows, and through tNames their column 1 names,
        ' in row order. errMsg is set only when nothing is checked.
        tNames = ""

        Dim i As Integer
        Dim s As String = ""
        For i = 0 To grd.RowCount - 1
            If grd.Checked(i) Then
                If Len(s) > 0 Then
                    s = s & ","
                    tNames = tNames & ","
                End If
                s = s & grd.Text(i, 2)
                tNames = tNames & grd.Text(i, 1)
            End If
        Next i

        If Len(s) = 0 Then
            errMsg = LoadResString("R40101", "没选择过允许公式执行的任务，此公式将不会被执行，要继续保存吗？")
        End If

        Return s
    End Function


    '动作单表达式:已选择任务放到最前面
    Public Sub SetForm_RuleTasks(ByVal rule_tNames As String, ByRef wfTasks As cWfTasks, ByRef grd As Ocx11.MyGrid)
        grd.ClearCols()
        grd.AddCol(LoadResString("R40100", "任务名称"), grd.Width - 120)
        grd.AddCol("")

        grd.ChkMultiSelect = True
        grd.MultiSelectChecked = True

        grd.RowCount = wfTasks.Count

        Dim boolNotInAllowTName As Boolean = True
        Dim i As Integer, m As Integer

        ' Listed names are looked up by key and written first, checked, in list order. Names with
        ' no matching task are skipped.
        If Len(rule_tNames) > 0 Then

            Dim arr() As String = Split(rule_tNames, ",")
            Dim wfTask As cWfTask
            For i = 0 To UBound(arr)

                wfTask = wfTasks(arr(i))
                If Not wfTask Is Nothing Then
                    With wfTask
                        grd.SetRow(m, .TName, .TId)
                        grd.Checked(m) = True
                        m = m + 1
                    End With
                End If
            Next
        End If

        ' After the loop, m equals the number of listed names found, so unselected tasks are placed
        ' after them.
        Dim cou As Integer = wfTasks.Count
        For i = 0 To cou - 1
            With wfTasks.Item(i)
                ' With an empty rule_tNames every task counts as unlisted, so all tasks appear
                ' unchecked in collection order.
                If Len(rule_tNames) > 0 Then
                    boolNotInAllowTName = (Not ItemExists(.TName, rule_tNames, ","))
                End If

                If boolNotInAllowTName Then
                    m = m + 1
                    grd.SetRow(m - 1, .TName, .TId)

                    If m = cou Then Exit For
                End If
            End With
        Next
    End Sub

    Public Function InputExp(ByRef exp As String, Optional ByRef expIsFld As Boolean = False, Optional ByRef expType As Enum_ExpDataType = 0, _
        Optional useFor As Enum_esExpUseFor = Enum_esExpUseFor.esExpForAll, _
        Optional typeRequried As Enum_ExpDataType = Enum_ExpDataType.esExt_Boolean, Optional sourceTables As String = "", Optional ByVal hostRtId As String = "", _
        Optional ByVal formTitle As String = "", Optional ByVal createOnly As Boolean = False, Optional ByVal caxDocType As Integer = 0, _
        Optional ByVal caxXmlStr As String = "", Optional ByVal enumXml As String = "") As Boolean
        ' Returns True only when the designer closes with OK, and the ByRef arguments bring back
        ' the edited values. Errors are reported and return False, and both paths release the form
        ' at L0.
        On Error GoTo L1

        Dim ui As New frmDgn_Exp
        If ui.ShowAndReturn(exp, expIsFld, expType, useFor, typeRequried, sourceTables, hostRtId, formTitle, _
                createOnly, caxDocType, caxXmlStr, enumXml) = DialogResult.OK Then
            InputExp = True
        End If
L0:
        ui = Nothing
        Exit Function
L1:
        InputExp = False
        ErrorControl.EchoError(Err.Number, Err.Description, "inputExp", True)

        Resume L0
    End Function

End Module
End Namespace
