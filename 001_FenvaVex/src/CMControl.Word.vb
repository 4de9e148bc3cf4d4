Namespace FenvaVex
''' <summary>The designer's Word templates and SMS commands (Uo_Design's menus).</summary>
Partial Public Class CMControl
    ''' <summary>The SMS fill command of template rtId (frmDgn_SmFill).</summary>
    Public Shared Sub ShowMsgFill(ByVal rtId As String)
        Call New frmDgn_SmFill().ShowAdnReturn(rtId)
    End Sub
End Class
End Namespace
