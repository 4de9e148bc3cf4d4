Namespace ESCommon.ESSimpleQry
    ''' <summary>The add-in's short look-ups of the ES model for the session (g_newConnState).</summary>
    Public Class SimpleQry
        ''' <summary>The templates user userId (or the agent's principal agentId) may fill (canFill) or sees.</summary>
        Public Shared Function GetTmps(ByVal userId As Integer, ByVal agentId As Integer, ByVal canFill As Boolean) As cTmps
            Dim repo As New cTmpRepo
            repo.Connect(g_newConnState)
            Return If(repo.GetAll(userId, agentId, canFill, False), New cTmps)
        End Function

        ''' <summary>The standards named stdName (every kind when stdType is Unknown).</summary>
        Public Shared Function GetFillStds(ByVal stdType As CESEnum_StdType, ByVal other As Boolean, ByVal classId As Integer, ByVal ids As String, ByVal stdName As String) As ESFillStds
            Dim repo As New ESFillStdRepo
            repo.Connect(g_newConnState)
            Dim std As StdBase = repo.GetOne(stdName)
            Dim ret As New ESFillStds
            If std IsNot Nothing AndAlso (stdType = CESEnum_StdType.Unknown OrElse std.StdType = stdType) Then ret.Add(std)
            Return ret
        End Function

        ''' <summary>The tree standard named (or numbered) key.</summary>
        Public Shared Function GetTree(ByVal key As String) As ESStdTree
            Dim repo As New ESStdTreeRepo
            repo.Connect(g_newConnState)
            Return repo.GetOne(key)
        End Function

        Public Shared Function GetRtName(ByVal rtId As String) As String
            Return XlCaseBook.GetRtName(rtId, g_oEMnew.localConn)
        End Function

        ''' <summary>The rules ruleIds (comma-separated) of template rtId.</summary>
        Public Shared Function GetRules(ByVal rtId As String, ByVal ruleIds As String) As cRules
            Dim repo As New cRuleBaseRepo
            repo.Connect(g_newConnState)
            Return If(repo.GetAll(New CESType_FilterRule With {.rtIds = rtId, .Ids = ruleIds}), New cRules)
        End Function
    End Class
End Namespace
