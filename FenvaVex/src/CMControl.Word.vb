Namespace FenvaVex
''' <summary>The designer's Word templates and SMS commands (Uo_Design's menus).</summary>
Partial Public Class CMControl
    ''' <summary>The SMS fill command of template rtId (frmDgn_SmFill).</summary>
    Public Shared Sub ShowMsgFill(ByVal rtId As String)
        Call New frmDgn_SmFill().ShowAdnReturn(rtId)
    End Sub

    ''' <summary>The properties of Word template rtId (frmDgn_TmpNewWord, page tabIndex); True when saved.</summary>
    Public Shared Function TmpPropWord(ByVal rtId As String, ByRef rtName As String, ByVal tabIndex As Integer) As Boolean
        Return New frmDgn_TmpNewWord().ShowAndReturn(rtId, "", 0, tabIndex) = DialogResult.OK
    End Function

    ''' <summary>Who may make documents from Word template rtId: its properties' page of rights.</summary>
    Public Shared Function TmpAuthWord(ByVal rtId As String, ByRef rtName As String) As Boolean
        Return TmpPropWord(rtId, rtName, 1)
    End Function

    ''' <summary>The tables and fields of Word template rtId (frmDgn_TablesWord).</summary>
    Public Shared Sub ShowTablesWord(ByVal rtId As String)
        Call New frmDgn_TablesWord().ShowAndReturn(rtId)
    End Sub

    ''' <summary>The SMS query command id (0: a new one, in the class of the designer tab's selected class node, as a
    ''' new query), or only its rights (onlyAuth); True when saved.</summary>
    Public Shared Function EditSMQry(ByVal id As Integer, ByVal onlyAuth As Boolean) As Boolean
        Dim f As New frmDgn_smQry
        Dim dgn As Uo_Design = TryCast(g_fCaxMain?.Controls.Find("Uo_Design", True).FirstOrDefault(), Uo_Design)
        If id = 0 AndAlso dgn IsNot Nothing Then f.SetClass(dgn.NodeClassId())
        Return f.ShowAndReturn(id, onlyAuth) = DialogResult.OK
    End Function

    ''' <summary>The query formulas and parameters of Word template rtId (frmDgn_RulesWord).</summary>
    Public Shared Sub ShowRulesWord(ByVal rtId As String, ByVal rtName As String)
        Call New frmDgn_RulesWord().ShowAndReturn(rtId, rtName)
    End Sub
End Class
End Namespace
