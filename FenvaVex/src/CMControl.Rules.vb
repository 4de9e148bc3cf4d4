Option Strict Off
Option Explicit On

Namespace FenvaVex
Partial Public Class CMControl
    ''' <summary>Opens the formulas of template rtId (frmDgn_Rules); modeless over the Excel window when not modal.</summary>
    Public Shared Sub ShowRules(ByVal rtId As String, ByVal rtName As String, ByVal modal As Boolean)
        Dim f As New frmDgn_Rules
        f.ShowAndReturn(rtId, rtName, CMControlPubFunc.SupportedCADs(), modal)
    End Sub
End Class
End Namespace
