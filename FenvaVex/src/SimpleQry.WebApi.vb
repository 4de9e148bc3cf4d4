Namespace FenvaVex
Partial Module SimpleQry
    ''' <summary>The classes of WebApis (ESWebApiClassRepo); raises the error when they can't be read.</summary>
    Function GetAllWebApiClass() As ESWebApiClass
        Dim oRepo As New ESWebApiClassRepo
        oRepo.Connect(g_newConnState, "", "")
        GetAllWebApiClass = oRepo.GetAll()
        If GetAllWebApiClass Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function
End Module
End Namespace
