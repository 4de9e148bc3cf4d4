' Edits an auto-numbering data standard. ShowStd fills the reset-period combo and shows the stored
' pattern; TakeStd, called by the base Save, checks them and stores them back.
Namespace FenvaVex
''' <summary>An auto-id data standard: the number's format (as "HT{yyyy}-####") and when its numbers start again.</summary>
Friend Class frmAdm_StdAutoId
    Inherits frmAdm_StdForm(Of ESStdAutoId, ESStdAutoIds, ESStdAutoIdRepo)

    Private ReadOnly txtPattern As TextBox = AddField(ResourceControl.LoadResString("R60118", "编号格式"), New TextBox With {.Name = "txtPattern"})
    Private ReadOnly cboReuse As Ocx11.MyNoEditCbo = AddField(ResourceControl.LoadResString("R60119", "重新编号"), New Ocx11.MyNoEditCbo With {.Name = "cboReuse"})

    Protected Overrides Sub ShowStd()
        Me.Text = ResourceControl.LoadResString("R60120", "自动编号规范")
        Dim names() As String = {"不重新编号", "任意", "每天", "每月", "每年"}
        For i As Integer = 0 To names.Length - 1
            ' Each item's value is its position, and its caption comes from resource R60121
            ' onward; the item at index 2 reads R60123.
            cboReuse.AddItem(i, ResourceControl.LoadResString("R" & (60121 + i), names(i)))
        Next
        ' Reuse is used directly as the combo index, so stored values run from 0 to 4 in the order
        ' of names.
        cboReuse.SelectedIndex = m_oStd.Reuse
        txtPattern.Text = m_oStd.Pattern
    End Sub

    Protected Overrides Function TakeStd() As Boolean
        ' A pattern without # is refused before anything is stored, and the dialog stays open.
        If InStr(txtPattern.Text, "#") = 0 Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R60126", "编号格式中应有表示序号的 #。"))
            Return False
        End If
        m_oStd.Pattern = Trim(txtPattern.Text)
        m_oStd.Reuse = cboReuse.SelectedIndex
        Return True
    End Function
End Class
End Namespace
