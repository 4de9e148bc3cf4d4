Namespace FenvaVex
''' <summary>The dialogs of system management that open the forms still out of the build.</summary>
Partial Public Class CMControl
    Public Shared Function EditUser(ByVal id As Integer, ByVal deptNo As String, ByVal isOuter As Boolean) As Boolean
        Return New frmAdm_User().ShowAndReturn(id, deptNo, deptNo, isOuter) = DialogResult.OK
    End Function

    Public Shared Function OrderUser(ByVal deptNo As String) As Boolean
        Return New frmAdm_UserOrder().ShowAndReturn(deptNo)
    End Function

    Public Shared Function OrderRoleClass(ByVal superId As Integer) As Boolean
        Return New frmAdm_RoleClassOrder().ShowAndReturn(superId)
    End Function

    ''' <summary>A role new (id 0) in the role class groupId, or the role id.</summary>
    Public Shared Function EditRole(ByVal name As String, ByVal id As Integer, ByVal groupId As Integer, ByRef refresh As Boolean) As Boolean
        refresh = New frmAdm_Role().ShowAndReturn(id, groupId) = DialogResult.OK
        Return refresh
    End Function

    Public Shared Sub SettingUserAddProp()
        Dim f As New frmAdm_AddProp
        f.ShowAndReturn(True)
    End Sub

    Public Shared Sub SavePicOrLinkInNFS(ByVal inNFS As Boolean)
        Dim f As New frmAdm_SavePicOrLinkInNFS
        f.ShowAndReturn(inNFS)
    End Sub

    ''' <summary>The rights of the role on templates (saving them needs the templates' rights model).</summary>
    Public Shared Sub RoleAuth(ByVal roleId As Integer, ByVal roleName As String)
        Dim aci As cBOAci = Nothing, rtIds As String = "", rtNames As String = ""
        Dim f As New frmDgn_RoleAuthBatch
        f.Text = roleName
        f.ShowAndReturn(roleId, aci, rtIds, rtNames)
    End Sub
End Class

Partial Public Class CesControl
    Public Shared Sub ImportRole()
        Dim f As New frmAdm_ImportRole
        f.ShowDialog()
    End Sub

End Class
End Namespace
