' Edits one field's name, alias, cell range, data type, prompt and three flags. ShowAndReturn
' connects the table repository, loads the data domains into the type list and copies the field
' into the controls. Save validates the name, writes every control back into the field object and
' saves all fields of the table. Two public flags tell the caller whether the name or the cell
' range changed.
Namespace FenvaVex
''' <summary>A placed field's properties: name, alias, cells, data type, prompt and what the form does with it; kept with its table's fields.</summary>
Friend Class frmDgn_FldProp
    Inherits frmAdm_SMForm

    Private ReadOnly txtName As TextBox = AddField(ResourceControl.LoadResString("R35963", "字段名"), New TextBox With {.Name = "txtName"})
    Private ReadOnly txtAlias As TextBox = AddField(ResourceControl.LoadResString("R35950", "别名"), New TextBox With {.Name = "txtAlias"})
    Private ReadOnly txtRng As TextBox = AddField(ResourceControl.LoadResString("R35964", "单元格"), New TextBox With {.Name = "txtRng"})
    Private ReadOnly cboType As ComboBox = AddField(ResourceControl.LoadResString("R35965", "数据类型"), New ComboBox With {.Name = "cboType", .DropDownStyle = ComboBoxStyle.DropDownList})
    Private ReadOnly txtPrompt As TextBox = AddField(ResourceControl.LoadResString("R21304", "提示"), New TextBox With {.Name = "txtPrompt"})
    Private ReadOnly chkNotNull As CheckBox = AddField("", New CheckBox With {.Name = "chkNotNull", .Text = ResourceControl.LoadResString("R35966", "必填")})
    Private ReadOnly chkHidden As CheckBox = AddField("", New CheckBox With {.Name = "chkHidden", .Text = ResourceControl.LoadResString("R35968", "隐藏")})
    Private ReadOnly chkFind As CheckBox = AddField("", New CheckBox With {.Name = "chkFind", .Text = ResourceControl.LoadResString("R35969", "查找字段")})
    Private ReadOnly m_oRepo As New ESRtTableRepo
    Private m_oDDs As ESDataDomains
    Private m_oRf As ESRtField
    Private m_oRt As ESRtTable
    Private m_oTabs As ESRtTables
    ''' <summary>Whether the name or the cells changed (the caller then refreshes its lists and ranges).</summary>
    Public m_bNameChanged, m_bRngChanged As Boolean

    ''' <summary>Edits rf of rt (tabs: the template's tables, whose names a field name may not take); tabIndex: the page shown first (one page here).</summary>
    Public Overloads Function ShowAndReturn(ByVal rf As ESRtField, ByVal rt As ESRtTable, ByVal tabs As ESRtTables, ByVal tabIndex As Integer) As DialogResult
        Me.Text = rt.Name & "." & rf.Name
        m_oRf = rf : m_oRt = rt : m_oTabs = tabs
        m_oRepo.Connect(g_newConnState)
        m_oDDs = SimpleQry.GetDataDomains()
        For Each d As ESDataDomain In m_oDDs
            ' Identity domains are not offered as a data type choice.
            If Not d.IsIdentity Then cboType.Items.Add(d.Name)
        Next
        Dim dd As ESDataDomain = frmDgn_Tables.FldDataType(m_oDDs, rf)
        If dd IsNot Nothing Then cboType.SelectedItem = dd.Name
        txtName.Text = rf.Name : txtAlias.Text = rf.Alias : txtRng.Text = rf.DataRng : txtPrompt.Text = rf.Prompt
        chkNotNull.Checked = rf.NotNull : chkHidden.Checked = rf.Hidden : chkFind.Checked = rf.IsFindFld
        Return Me.ShowDialog()
    End Function

    Protected Overrides Function Save() As Boolean
        Dim sErr As String = ""
        ' The cleaned name is what gets compared and stored.
        Dim name As String = ClearSpecChar(txtName.Text)
        ' The checks run only when the name changed, so keeping the name never trips the duplicate
        ' test against the field itself.
        If name <> m_oRf.Name AndAlso (Not Valid_ObjName(name, sErr) OrElse m_oRt.Fields.ContainsKey(name)) Then
            ' An empty sErr means the name passed Valid_ObjName and failed only as a duplicate, or
            ' got no message, so message 35724 is shown with the name.
            ErrorControl.EchoError(-1, If(sErr = "", ErrMsg(35724, name), sErr), Me.Text)
            Return False
        End If
        ' Both flags are computed before the field is overwritten below; after that, the
        ' comparisons would always be equal.
        m_bNameChanged = name <> m_oRf.Name
        m_bRngChanged = txtRng.Text.Trim <> m_oRf.DataRng
        m_oRf.Name = name
        m_oRf.Alias = ClearSpecChar(txtAlias.Text)
        m_oRf.DataRng = txtRng.Text.Trim
        m_oRf.Prompt = txtPrompt.Text
        ' A primary-key field stays required even when the box is cleared.
        m_oRf.NotNull = chkNotNull.Checked OrElse m_oRf.IsPk
        m_oRf.Hidden = chkHidden.Checked
        m_oRf.IsFindFld = chkFind.Checked
        ' The selected caption is mapped back to its domain object by name.
        frmDgn_Tables.SetFldDataType(m_oDDs, m_oRf, m_oDDs.Item(CStr(cboType.SelectedItem)))
        ' SaveFlds stores the whole table's fields. The field object was already changed above and
        ' keeps these values if the save fails.
        If m_oRepo.SaveFlds(m_oRt) Then Return True
        ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
        Return False
    End Function
End Class
End Namespace
