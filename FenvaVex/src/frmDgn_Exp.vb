Namespace FenvaVex
''' <summary>
''' The expression editor the rule, query and view forms open: the fields of the source tables
''' (and Params' names) on the left, a double click puts "table.field" into the expression.
''' </summary>
Public Class frmDgn_Exp
    Inherits Form

    ''' <summary>The parameters the expression may use, as &lt;params&gt;&lt;x name=""/&gt;...&lt;/params&gt;.</summary>
    Public Property Params As String = ""

    Private WithEvents tvFld As New TreeView
    Private txtExp As New TextBox
    Private btnOK As New Button
    Private btnCancel As New Button
    Private m_oFlds As New Dictionary(Of String, ESRtField)

    Public Sub New()
        Me.Size = New Size(640, 420)
        Me.StartPosition = FormStartPosition.CenterParent
        tvFld.SetBounds(8, 8, 200, 330)
        tvFld.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        txtExp.Multiline = True
        txtExp.ScrollBars = ScrollBars.Vertical
        txtExp.SetBounds(216, 8, 400, 330)
        txtExp.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnOK.Text = ResourceControl.LoadResString("R60013", "确定")
        btnCancel.Text = ResourceControl.LoadResString("R60014", "取消")
        btnOK.SetBounds(448, 346, 80, 26)
        btnCancel.SetBounds(536, 346, 80, 26)
        btnOK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnCancel.Anchor = btnOK.Anchor
        btnOK.DialogResult = DialogResult.OK
        btnCancel.DialogResult = DialogResult.Cancel
        Me.CancelButton = btnCancel
        Me.Controls.AddRange(New Control() {tvFld, txtExp, btnOK, btnCancel})
    End Sub

    ''' <summary>
    ''' Edits exp over the fields of the template hostRtId's tables and of sourceTables (comma list of
    ''' table names) not on it. On OK, exp is the text; expIsFld tells whether it is one field alone, and
    ''' then expType is that field's type. The last three arguments the callers pass empty.
    ''' </summary>
    Public Function ShowAndReturn(ByRef exp As String, Optional ByRef expIsFld As Boolean = False, Optional ByRef expType As Enum_ExpDataType = 0,
                                  Optional ByVal useFor As Enum_esExpUseFor = Enum_esExpUseFor.esExpForAll,
                                  Optional ByVal typeRequired As Enum_ExpDataType = 0, Optional ByVal sourceTables As String = "",
                                  Optional ByVal hostRtId As String = "", Optional ByVal formTitle As String = "",
                                  Optional ByVal createOnly As Boolean = False, Optional ByVal caxDocType As Integer = 0,
                                  Optional ByVal caxXmlStr As String = "", Optional ByVal enumXml As String = "",
                                  Optional ByVal arg13 As String = "", Optional ByVal arg14 As String = "", Optional ByVal arg15 As Boolean = False) As DialogResult
        Me.Text = If(formTitle <> "", formTitle, ResourceControl.LoadResString("R2700", "输入表达式"))
        txtExp.Text = exp
        LoadFlds(sourceTables, hostRtId, createOnly)
        If Me.ShowDialog() <> DialogResult.OK Then Return DialogResult.Cancel
        exp = Trim(txtExp.Text)
        expIsFld = m_oFlds.ContainsKey(exp)
        If expIsFld Then
            expType = CType(CInt(m_oFlds(exp).BaseType), Enum_ExpDataType)
        ElseIf typeRequired <> 0 Then
            expType = typeRequired
        End If
        Return DialogResult.OK
    End Function

    Private Sub LoadFlds(ByVal sourceTables As String, ByVal hostRtId As String, ByVal createdOnly As Boolean)
        Dim names As New List(Of String)(Split(sourceTables, ","))
        If hostRtId <> "" Then
            Dim repo As New ESRtTableRepo
            repo.Connect(g_newConnState, "", "")
            Dim tabs As ESRtTables = repo.GetAll(hostRtId, True, createdOnly)
            If tabs Is Nothing Then
                EchoError(repo.ErrNumber, repo.ErrDescription, Me.Text)
                Return
            End If
            For Each t As ESRtTable In tabs
                names.Remove(t.Name) : names.Remove(t.Alias)
                Dim tn As TreeNode = tvFld.Nodes.Add(If(t.Alias <> "", t.Alias, t.Name))
                For Each f As ESRtField In t.Fields
                    Dim key As String = tn.Text & "." & If(f.Alias <> "", f.Alias, f.Name)
                    tn.Nodes.Add(key, key.Substring(tn.Text.Length + 1)).Tag = key
                    m_oFlds(key) = f
                Next
            Next
        End If
        Dim others As String = String.Join(",", names)
        If others <> "" Then
            ' the named tables not on the template (another template's, a rule's or an SMS command's data source): their database tables' fields
            For Each t As ESDBTable In SimpleQry.GetDBTables(New CESType_FilterTable With {.dtNames = others})
                Dim tn As TreeNode = tvFld.Nodes.Add(t.Name)
                For Each f As ESDBField In t.Fields
                    tn.Nodes.Add(t.Name & "." & f.Name, f.Name).Tag = t.Name & "." & f.Name
                    m_oFlds(t.Name & "." & f.Name) = New ESRtField With {.Name = f.Name, .BaseType = f.BaseType}
                Next
            Next
        End If
        If Params <> "" Then
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(Params)
            Dim pn As TreeNode = tvFld.Nodes.Add(ResourceControl.LoadResString("R60016", "参数"))
            For Each x As Xml.XmlNode In doc.DocumentElement.ChildNodes
                Dim n As String = x.Attributes("name").Value
                pn.Nodes.Add(n).Tag = n
            Next
        End If
        tvFld.ExpandAll()
    End Sub

    Private Sub tvFld_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles tvFld.NodeMouseDoubleClick
        If e.Node.Tag Is Nothing Then Return
        txtExp.SelectedText = CStr(e.Node.Tag)
        Dim caret As Integer = txtExp.SelectionStart
        txtExp.Focus()
        txtExp.Select(caret, 0)     ' focused the first time, the box selects all its text (Mono): what is typed next goes after the field
    End Sub
End Class
End Namespace
