''' <summary>
''' A template action (the add-in's TmpAction, late bound): what it does (Type 1 jump, 2 close, 3
''' new form, 4 operation group, 5 print, 6 rule, 7 save) and its target (a cell "Sheet!A1" or a field id).
''' </summary>
Public Class frmDgn_TmpAction
    Inherits Form

    Private ReadOnly cboType As New ComboBox With {.Name = "cboType", .DropDownStyle = ComboBoxStyle.DropDownList, .Bounds = New Rectangle(90, 12, 220, 24)}
    Private ReadOnly txtTarget As New TextBox With {.Name = "txtTarget", .Bounds = New Rectangle(90, 44, 220, 24)}
    Private ReadOnly chkTable As New CheckBox With {.Name = "chkTable", .Text = "目标是字段", .Bounds = New Rectangle(90, 74, 220, 24)}

    Public Sub New()
        Text = "动作" : ClientSize = New Size(330, 144) : StartPosition = FormStartPosition.CenterScreen
        cboType.Items.AddRange(New Object() {"跳转", "关闭", "新建", "操作组", "打印", "规则", "保存"})
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(152, 108, 76, 26)}
        Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(234, 108, 76, 26)}
        Controls.AddRange(New Control() {New Label With {.Text = "动作", .Bounds = New Rectangle(12, 15, 70, 20)}, cboType,
                                         New Label With {.Text = "目标", .Bounds = New Rectangle(12, 47, 70, 20)}, txtTarget, chkTable, ok, cancel})
        AcceptButton = ok : CancelButton = cancel
    End Sub

    ''' <summary>Edits act; OK writes its Type, Target and JumpType (2: to a field) back.</summary>
    Public Function ShowAndReturn(ByVal rtId As String, ByVal act As Object, ByVal sheets As Object) As DialogResult
        ' Type n selects item n-1, so Type 3 selects "新建". Zero or a negative Type falls back to
        ' item 0, the jump. A Type above 7 gives an index past the seven items, which the ComboBox
        ' rejects with an exception.
        cboType.SelectedIndex = Math.Max(0, CInt(act.Type) - 1)
        txtTarget.Text = CStr(act.Target)
        chkTable.Checked = CInt(act.JumpType) = 2
        Dim r As DialogResult = ShowDialog()
        ' On Cancel, act is left as it was. The late-bound properties are written only on OK.
        If r = DialogResult.OK Then
            act.Type = cboType.SelectedIndex + 1
            act.Target = txtTarget.Text
            act.JumpType = If(chkTable.Checked, 2, 1)
        End If
        Return r
    End Function
End Class

''' <summary>All actions of a template (TmpAction, late bound); the chosen one can be removed from actions.</summary>
Public Class frmDgn_TmpActionAll
    Inherits Form

    ''' <summary>
    ''' Row i of this list shows actions(i). The delete handler depends on that one-to-one order.
    ''' </summary>
    Private ReadOnly lstActions As New ListBox With {.Name = "lstActions", .Dock = DockStyle.Top, .Height = 220}

    Public Sub New()
        Text = "全部动作" : ClientSize = New Size(360, 260) : StartPosition = FormStartPosition.CenterScreen
    End Sub

    Public Function ShowAndReturn(ByVal rtId As String, ByVal actions As IList, ByVal sheets As Object) As DialogResult
        For Each a As Object In actions
            lstActions.Items.Add(CStr(a.ObjName) & " -> " & CStr(a.Target))
        Next
        Dim del As New Button With {.Name = "btnDelete", .Text = "删除", .Bounds = New Rectangle(196, 228, 76, 26)}
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(278, 228, 76, 26)}
        ' Deleting changes the caller's actions list at once. Closing the dialog without OK does
        ' not undo it.
        AddHandler del.Click, Sub()
                                  Dim i As Integer = lstActions.SelectedIndex
                                  If i < 0 Then Exit Sub
                                  ' The item is removed from the list and from actions at the same
                                  ' index, so the two stay in step for later deletes.
                                  actions.RemoveAt(i) : lstActions.Items.RemoveAt(i)
                              End Sub
        Controls.AddRange(New Control() {lstActions, del, ok})
        Return ShowDialog()
    End Function
End Class

''' <summary>The files of a field: a file is chosen and announced (FileSelected); relPath and srcName come back.</summary>
Public Class frmRun_PopFiles
    Public Event FileSelected(ByVal file As String)

    Public Function ShowAndReturn(ByRef relPath As Object, ByRef srcName As String, ByVal fileExt As String, ByVal isAdd As Boolean, ByVal editable As Boolean,
                                  ByVal sizeLimit As Integer, ByVal compress As Boolean) As DialogResult
        ' An empty fileExt becomes "*". An empty result from the dialog is treated as Cancel.
        Dim f As String = modFolder.SelectFileDlg(If(fileExt = "", "*", fileExt), "", True, "")
        If f = "" Then Return DialogResult.Cancel
        ' sizeLimit is in KB, so 500 allows up to 512000 bytes. A limit of zero or less turns the
        ' check off. The Long constant keeps the multiplication from overflowing Integer.
        If sizeLimit > 0 AndAlso New IO.FileInfo(f).Length > sizeLimit * 1024L Then
            MessageBox.Show(IO.Path.GetFileName(f), "ESClient10", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return DialogResult.Cancel
        End If
        srcName = IO.Path.GetFileName(f)
        ' relPath receives the full chosen path. It and srcName are set before FileSelected is
        ' raised.
        relPath = f
        RaiseEvent FileSelected(f)
        Return DialogResult.OK
    End Function
End Class

''' <summary>
''' The add-in's Word report: the document of Word template rtId, its {table.field}s filled with what its
''' query formulas fetch (their input variables {?name} from params), written where the user saves it.
''' </summary>
Public Class frmDgn_CreateWord
    Public Function ShowAndReturn(ByVal rtId As String, ByVal params As Dictionary(Of String, Object)) As DialogResult
        Dim st As CLDBCommon.CESTypeConnState = CMControl.St
        Dim repo As New ESTmpWordRepo, rules As New cRuleQryRepo, rtts As New ESRtTableWordRepo, agent As New cRuleAgent
        ' All four repositories connect to the same connection state before any of them is
        ' queried.
        repo.Connect(st) : rules.Connect(st) : rtts.Connect(st) : agent.Connect(st)
        Dim t As ESTmpWord = repo.GetOne(rtId)
        If t Is Nothing Then Throw New Exception(repo.ErrDescription)
        Dim flds As ESRtTablesWord = rtts.GetRtTablesOnRt(rtId)
        agent.InputVarSpiltChar1 = vbLf : agent.InputVarSpiltChar2 = vbTab
        ' Each parameter becomes one "name TAB value" line, matching the separators set just
        ' above. For example, {a:1, b:2} gives "a\t1\na\t2" with b in the second line as "b\t2".
        If params IsNot Nothing Then agent.InputVar = String.Join(vbLf, params.Select(Function(p) p.Key & vbTab & CStr(p.Value)))
        Dim data As New Hashtable
        For Each r As cRuleQry In rules.GetAll(New CESType_FilterRule With {.rtIds = rtId, .SuperRuleType = CESEnum_SuperRuleType.srtQuery})
            Dim rs As CLDBCommon.IESRecordset = agent.ApplySimple(r.RuleSpec, 0, 1, "", "", rtId, "", Nothing)
            If rs Is Nothing Then Throw New Exception(agent.ErrDescription)
            ' Rules that fill the same destination table with the same style share one key. Their
            ' fields merge into one Hashtable.
            Dim key As String = r.DestTabLocalName & "|" & r.FillManner.DestTabStyle
            If Not data.ContainsKey(key) Then data(key) = New Hashtable
            Do While Not rs.eof
                For j As Integer = 0 To rs.fieldCount - 1
                    ' The first character of the field name is dropped and the rest is read as an
                    ' id, so "F12" gives 12. Columns that match no template field are skipped.
                    Dim f As ESDBFieldWord = flds.GetFieldNameByRtfId(CInt(Val(rs.fieldName(j).Substring(1))))
                    If f Is Nothing Then Continue For
                    ' Each field keeps one WordData per fetched row, in row order, even across
                    ' rules that share the key.
                    If Not data(key).ContainsKey(f.Name) Then data(key)(f.Name) = New ArrayList
                    data(key)(f.Name).Add(New WordData With {.BaseType = f.BaseType, .Val = rs.fields(j, "")})
                Next
                rs.MoveNext()
            Loop
        Next
        Dim file As String
        ' The suggested file name comes from the template's naming rule, applied to the fetched
        ' data.
        Using d As New SaveFileDialog With {.Filter = "docx|*.docx", .FileName = t.MakeFileName(CESEnum_TmpWordNamingRule.WordValue, data, "", Nothing) & ".docx"}
            If d.ShowDialog() <> DialogResult.OK Then Return DialogResult.Cancel
            file = d.FileName
        End Using
        ' A negative result means the template file cannot be filled. The message asks the user to
        ' convert it to docx.
        If XmlWord.FillDataToWord(t, data, file, st, True) < 0 Then Throw New Exception("不支持该模板文件，请转换成docx再试。")
        Return DialogResult.OK
    End Function
End Class
