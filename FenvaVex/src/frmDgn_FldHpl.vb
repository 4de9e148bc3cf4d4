' Edits a field's single hyperlink. ShowAndReturn connects both repositories and loads every
' template into the template list. It then fills the controls from the field's first link and
' shows the dialog modally. Save turns the controls back into a link type and at most one link
' record, then stores them through the field repository. UrlFlds converts web-address placeholders
' between the stored {fieldId} form and the shown {table.field} form, using the table kept by
' ShowAndReturn.
Namespace FenvaVex
''' <summary>A field's hyperlink: none, a web address, a program, or a template opened on a condition.</summary>
Friend Class frmDgn_FldHpl
    Inherits frmAdm_SMForm

    ''' <summary>
    ''' Same order as the captions added to cboType, so a combo index and an array index name the
    ''' same link type.
    ''' </summary>
    Private Shared ReadOnly s_aTypes As Enum_LinkType() = {Enum_LinkType.LT_None, Enum_LinkType.linkToUrl, Enum_LinkType.LinkToExe, Enum_LinkType.linkToRt}
    Private ReadOnly cboType As ComboBox = AddField("链接到", New ComboBox With {.Name = "cboType", .DropDownStyle = ComboBoxStyle.DropDownList})
    Private ReadOnly txtUrl As TextBox = AddField("网址/程序", New TextBox With {.Name = "txtUrl"})
    Private ReadOnly cboTmp As ComboBox = AddField(ResourceControl.LoadResString("R60078", "模板"), New ComboBox With {.Name = "cboTmp", .DropDownStyle = ComboBoxStyle.DropDownList})
    Private ReadOnly txtCond As TextBox = AddField("条件", New TextBox With {.Name = "txtCond"})
    Private ReadOnly m_oRepo As New ESRtFieldRepo
    Private m_oTmps As cTmps
    Private m_oRf As ESRtField
    Private m_oRt As ESRtTable

    ''' <summary>Edits rf's hyperlink (rf of table rt); OK when it was kept.</summary>
    Public Overloads Function ShowAndReturn(ByVal rt As ESRtTable, ByRef rf As ESRtField) As DialogResult
        Me.Text = rt.Name & "." & rf.Name
        m_oRf = rf
        m_oRt = rt
        m_oRepo.Connect(g_newConnState)
        Dim tmpRepo As New cTmpRepo
        tmpRepo.Connect(g_newConnState)
        m_oTmps = tmpRepo.GetAll("", 0)
        ' A Nothing result is treated as failure and raised with the repository's error text.
        If m_oTmps Is Nothing Then Throw New Exception(tmpRepo.ErrDescription)
        For Each t As cTmp In m_oTmps
            cboTmp.Items.Add(t.Name)
        Next
        cboType.Items.AddRange(New Object() {"无", "网址", "程序", "模板"})
        ' IndexOf gives -1 for a stored type not in s_aTypes, and Math.Max turns that into 0, the
        ' "无" entry. For example, LinkToExe is at index 2 and selects "程序".
        cboType.SelectedIndex = Math.Max(0, Array.IndexOf(s_aTypes, CType(rf.LinkType, Enum_LinkType)))
        If rf.FldLinks.Count > 0 Then
            ' Only the first link is shown. Web links are converted for display, while program
            ' paths are shown as stored.
            txtUrl.Text = If(rf.LinkType = Enum_LinkType.linkToUrl, UrlFlds(rf.FldLinks(0).LinkToUrl, False), rf.FldLinks(0).LinkToUrl)
            ' FindIndex gives -1 when no template has the stored id, which leaves the template
            ' list unselected.
            cboTmp.SelectedIndex = m_oTmps.FindIndex(Function(t) t.RtId = m_oRf.FldLinks(0).LinkRtId)
            txtCond.Text = rf.FldLinks(0).OpCond
        End If
        Return Me.ShowDialog()
    End Function

    Protected Overrides Function Save() As Boolean
        Dim type As Enum_LinkType = s_aTypes(cboType.SelectedIndex)
        Dim l As New ESRtFldLink
        ' AndAlso binds tighter than OrElse. The check fails for a web or program link with a
        ' blank address, or for a template link with no template chosen; the condition is
        ' optional.
        If (type = Enum_LinkType.linkToUrl OrElse type = Enum_LinkType.LinkToExe) AndAlso txtUrl.Text.Trim = "" OrElse type = Enum_LinkType.linkToRt AndAlso cboTmp.SelectedIndex < 0 Then
            ErrorControl.EchoError(-1, "请输入链接的网址、程序或模板", Me.Text)
            Return False
        End If
        Dim url As String = If(type = Enum_LinkType.linkToUrl, UrlFlds(txtUrl.Text.Trim, True), txtUrl.Text.Trim)
        If url Is Nothing Then
            ErrorControl.EchoError(-1, "网址中{}内应是本表的字段名", Me.Text)
            Return False
        End If
        m_oRf.LinkType = type
        ' The old links are dropped and at most one is added back, so "无" leaves the field with no
        ' links. These changes stay on the field object even if SaveLink fails.
        m_oRf.FldLinks.Clear()
        If type = Enum_LinkType.linkToRt Then
            l.LinkRtId = m_oTmps(cboTmp.SelectedIndex).RtId
            l.LinkRtName = m_oTmps(cboTmp.SelectedIndex).Name
            l.OpCond = txtCond.Text.Trim
        Else
            l.LinkToUrl = url
        End If
        If type <> Enum_LinkType.LT_None Then m_oRf.FldLinks.Add(l)
        If m_oRepo.SaveLink(m_oRf) Then Return True
        ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
        Return False
    End Function

    ''' <summary>
    ''' url with each {field} of the table given by its RtfId (toIds), as the tables dialog reads a web
    ''' link (Nothing when a name is no field of the table), or as {table.field}, as it shows one.
    ''' </summary>
    Private Function UrlFlds(ByVal url As String, ByVal toIds As Boolean) As String
        Dim bad As Boolean
        url = System.Text.RegularExpressions.Regex.Replace(url, "\{([^{}]*)\}",
            Function(m)
                Dim s As String = m.Groups(1).Value
                ' Example with table Orders, where Code has id 12: converting to ids turns
                ' {Orders.Code} or {Code} into {12}, and the reverse turns {12} into
                ' {Orders.Code}. Names are matched by name or alias.
                Dim f As ESRtField = If(toIds, m_oRt.Fields.FindByNameOrAlias(If(s.StartsWith(m_oRt.Name & "."), s.Substring(m_oRt.Name.Length + 1), s)),
                                        If(IsNumeric(s), m_oRt.Fields.ItemById(s), Nothing))
                ' The address is marked bad only when converting to ids finds an unknown,
                ' non-numeric name. Numeric or unmatched placeholders are otherwise kept as
                ' written.
                bad = bad OrElse f Is Nothing AndAlso toIds AndAlso Not IsNumeric(s)
                If f Is Nothing Then Return m.Value
                Return "{" & If(toIds, CStr(f.Id), m_oRt.Name & "." & f.Name) & "}"
            End Function)
        Return If(bad, Nothing, url)
    End Function
End Class
End Namespace
