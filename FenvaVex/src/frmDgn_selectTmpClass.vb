' Shows every template class as a tree and returns the one picked. ShowAndReturn loads the
' classes, adds one node per class under its parent, preselects the current class, and after OK
' looks the picked id up in m_oClasses to fill its three ByRef results. btnOk copies the selected
' node's name into m_sSel before the dialog closes, and the lookup reads that copy rather than the
' tree.
Namespace FenvaVex
''' <summary>Picks a template class from the tree of classes (ES_TmpClass).</summary>
Friend Class frmDgn_selectTmpClass
    Inherits BaseDialogForm

    Private WithEvents tv As New Ocx11.MyTree With {.Dock = DockStyle.Fill}
    Private WithEvents btnOk As New Button With {.Text = "确定", .Dock = DockStyle.Right}
    Private WithEvents btnCancel As New Button With {.Text = "取消", .Dock = DockStyle.Right}
    Private m_oClasses As ESTmpClasss
    ' the class chosen, kept when OK is pressed: after the dialog has closed the tree has no selected node (Mono)
    Private m_sSel As String

    Public Sub New()
        Dim pnl As New Panel With {.Dock = DockStyle.Bottom, .Height = 32}
        pnl.Controls.Add(btnOk)
        pnl.Controls.Add(btnCancel)
        Controls.Add(tv)
        Controls.Add(pnl)
        Size = New Size(320, 400)
    End Sub

    Public Overloads Function ShowAndReturn(ByRef classId As Integer, ByRef classFullName As String, ByRef className As String, ByVal title As String) As DialogResult
        Dim oRepo As New ESTmpClassRepo
        oRepo.Connect(g_newConnState, "", "")
        m_oClasses = oRepo.GetAll(0)
        If m_oClasses Is Nothing Then
            ErrorControl.EchoError(oRepo.ErrNumber, oRepo.ErrDescription, Me.Text)
            Return DialogResult.Cancel
        End If
        Text = IIf(title = "", ResourceControl.LoadResString("R53901", "选择分类"), title)
        For Each c As ESTmpClass In m_oClasses
            ' Each node is keyed by its ClassId. Classes with SuperId 0 get an empty parent key,
            ' and the rest are keyed under their parent's id as a string.
            tv.AddNode(c.ClassId, c.ClassName, IIf(c.SuperId = 0, "", CStr(c.SuperId)), "", True, False, False, False, Nothing, -1)
        Next
        ' The current class is preselected only when a node with its id exists. Otherwise the tree
        ' opens with nothing selected.
        If classId <> 0 AndAlso tv.GetNode(CStr(classId)) IsNot Nothing Then tv.SelectedNode = tv.GetNode(CStr(classId))
        If ShowDialog() <> DialogResult.OK Then Return DialogResult.Cancel
        ' m_sSel holds a node key, which is the class id given to AddNode, so CInt turns it back
        ' into the id ItemById looks for.
        Dim sel As ESTmpClass = m_oClasses.ItemById(CInt(m_sSel))
        classId = sel.ClassId
        classFullName = sel.FullName
        className = sel.ClassName
        Return DialogResult.OK
    End Function

    ''' <summary>The form of the call with the two choices of ModDgnSelect.SelectTmpClass (allowNone, multi), which the tree leaves as they are.</summary>
    Public Overloads Function ShowAndReturn(ByRef classId As Integer, ByRef classFullName As String, ByRef className As String, ByVal allowNone As Boolean, ByVal multi As Boolean, ByVal title As String) As DialogResult
        ' allowNone and multi go no further than here: the tree always picks exactly one class.
        Return ShowAndReturn(classId, classFullName, className, title)
    End Function

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        ' OK with no node selected does nothing and leaves the dialog open.
        If tv.SelectedNode Is Nothing Then Exit Sub
        m_sSel = tv.SelectedNode.Name
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub
End Class
End Namespace
