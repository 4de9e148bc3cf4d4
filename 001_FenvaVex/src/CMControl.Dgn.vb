Namespace FenvaVex
''' <summary>The designer's dialogs (area T), as Uo_Design and the add-in call them.</summary>
Partial Public Class CMControl
    ''' <summary>A template class: new under superId (classId 0) or the class classId; True with the saved
    ''' id, parent and name.</summary>
    Public Shared Function EditClass(ByRef classId As Integer, ByRef superId As Integer, ByRef className As String) As Boolean
        Dim repo As IcBOClassRepo = cBOClassRepoFacotry.Create(ESClassType.TmpClass, g_newConnState)
        Dim c As cBOClass = If(classId = 0, cBOClassFactory.Create(ESClassType.TmpClass), repo.GetOne(classId))
        If c Is Nothing Then
            ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, "", True, 0)
            Return False
        End If
        If classId = 0 Then c.SuperId = superId
        If New frmDgn_cBOClass().ShowAndReturn(c, repo) <> DialogResult.OK Then Return False
        classId = c.ClassId : superId = c.SuperId : className = c.ClassName
        Return True
    End Function

    ''' <summary>Orders the template classes under superId.</summary>
    Public Shared Function OrderClass(ByVal superId As Integer) As Boolean
        Dim repo As IcBOClassRepo = cBOClassRepoFacotry.Create(ESClassType.TmpClass, g_newConnState)
        Return New frmDgn_BOClassOrder().ShowAndReturn(repo.GetOne(superId), repo, ESClassType.TmpClass) = DialogResult.OK
    End Function

    ''' <summary>The properties of template rtId (tabIndex: the page shown first).</summary>
    Public Shared Function TmpProp(ByVal rtId As String, ByRef rtName As String, ByVal tabIndex As Integer) As Boolean
        Return New frmDgn_TmpProp().ShowAndReturn(rtId, rtName, tabIndex)
    End Function

    ''' <summary>The rights on template rtId: its properties' page of rights.</summary>
    Public Shared Function TmpAuth(ByVal rtId As String, ByRef rtName As String) As Boolean
        Return TmpProp(rtId, rtName, 1)
    End Function
End Class
End Namespace
