' Edits a drop-down data standard whose items are stored in Def joined by line feeds. ShowStd
' turns them into CR-LF lines for the text box; TakeStd keeps the trimmed non-blank lines and
' refuses to save when none remain.
Namespace FenvaVex
''' <summary>A drop-down data standard: its items, one a line.</summary>
Friend Class frmAdm_StdDropdown
    Inherits frmAdm_StdForm(Of ESStdDropdown, ESStdDropdowns, ESStdDropdownRepo)

    Private ReadOnly txtItems As TextBox = AddField(ResourceControl.LoadResString("R60110", "下拉项"), New TextBox With {.Name = "txtItems", .Multiline = True, .ScrollBars = ScrollBars.Vertical}, 120)

    Protected Overrides Sub ShowStd()
        Me.Text = ResourceControl.LoadResString("R60112", "下拉框规范")
        txtItems.Text = Replace(m_oStd.Def, vbLf, vbCrLf)
    End Sub

    Protected Overrides Function TakeStd() As Boolean
        Return TakeLines(txtItems, m_oStd.Def, ResourceControl.LoadResString("R60113", "请输入下拉项。"))
    End Function
End Class
End Namespace
