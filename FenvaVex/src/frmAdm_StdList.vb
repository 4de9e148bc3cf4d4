' Edits a list data standard: the data table it reads and its column definitions, stored one per
' line in Def. TakeStd, called by the base Save, looks the table up by its trimmed name before
' taking the column lines.
Namespace FenvaVex
''' <summary>A list data standard: the data table it shows and its columns, one a line as "field id,caption,base type,returns text (1/0)".</summary>
Friend Class frmAdm_StdList
    Inherits frmAdm_StdForm(Of ESStdList, ESStdLists, ESStdListRepo)

    Private ReadOnly txtDtName As TextBox = AddField(ResourceControl.LoadResString("R60130", "数据表"), New TextBox With {.Name = "txtDtName"})
    Private ReadOnly txtFlds As TextBox = AddField(ResourceControl.LoadResString("R60131", "列"), New TextBox With {.Name = "txtFlds", .Multiline = True, .ScrollBars = ScrollBars.Vertical}, 120)

    Protected Overrides Sub ShowStd()
        Me.Text = ResourceControl.LoadResString("R60132", "列表规范")
        txtDtName.Text = m_oStd.DtName
        txtFlds.Text = Replace(m_oStd.Def, vbLf, vbCrLf)
    End Sub

    Protected Overrides Function TakeStd() As Boolean
        Dim repo As New ESDBTableRepo
        repo.Connect(g_newConnState, "", "")
        ' An unknown table stops the save with a message. A found table supplies its stored Name
        ' and its Id, and the Id is kept in DsId.
        Dim dt As ESDBTable = repo.GetOne(Trim(txtDtName.Text), False)
        If dt Is Nothing Then
            ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R60133", "数据表 @ 不存在。"), txtDtName.Text))
            Return False
        End If
        m_oStd.DtName = dt.Name
        m_oStd.DsId = dt.Id
        Return TakeLines(txtFlds, m_oStd.Def, ResourceControl.LoadResString("R60134", "请输入列。"))
    End Function
End Class
End Namespace
