Namespace FenvaVex
''' <summary>Picks the templates a plan fills: those the first of the people can fill, ticked as rtIds names them.</summary>
Friend Class frmRun_SelectTmp
    Inherits frmAdm_SMForm

    Private ReadOnly lst As CheckedListBox = AddField("", New CheckedListBox With {.Name = "lst", .CheckOnClick = True}, 200)
    Private m_oTmps As cTmps

    ''' <summary>rtNames and rtIds: the chosen templates, comma-separated; multi is not used by this list.</summary>
    Public Overloads Function ShowAndReturn(ByVal userIds As String, ByRef rtNames As String, ByRef rtIds As String, ByVal multi As Boolean) As DialogResult
        Me.Text = "选择模板"
        m_oTmps = SimpleQry.GetTmps(CInt(Split(userIds, ",")(0)), 0, True)
        Dim ids() As String = Split(rtIds & "", ",")
        For Each t As cTmp In m_oTmps
            lst.Items.Add(t.Name, Array.IndexOf(ids, t.RtId) >= 0)
        Next
        If Me.ShowDialog() <> DialogResult.OK Then Return DialogResult.Cancel
        rtIds = String.Join(",", lst.CheckedIndices.Cast(Of Integer).Select(Function(i) m_oTmps(i).RtId))
        rtNames = String.Join(",", lst.CheckedIndices.Cast(Of Integer).Select(Function(i) m_oTmps(i).Name))
        Return DialogResult.OK
    End Function
End Class
End Namespace
