Namespace FenvaVex
''' <summary>The workflow designer, as Uo_Design calls it.</summary>
Partial Public Class CMControl
    ''' <summary>The workflow of template rtId: its tasks and joints, its properties; saved on 保存.</summary>
    Public Shared Sub ShowWorkFlow(ByVal rtId As String, ByVal rtName As String)
        Dim frm As New frmDgn_Workflow
        frm.ShowAndReturn(rtId, rtName)
    End Sub
End Class
End Namespace
