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

    ''' <summary>Moves the records' pictures and links to the file store or back (frmAdm_SavePicOrLinkInNFS).</summary>
    Public Shared Sub SavePicOrLinkInNFS(ByVal inNFS As Boolean)
        Call New frmAdm_SavePicOrLinkInNFS().ShowAndReturn(inNFS)
    End Sub

    ''' <summary>Gives the role the rights chosen in frmDgn_RoleAuthBatch on the templates chosen there (each template's rights, ES_BOAci).</summary>
    Public Shared Sub RoleAuth(ByVal roleId As Integer, ByVal roleName As String)
        Dim aci As cBOAci = Nothing, rtIds As String = "", rtNames As String = ""
        Dim f As New frmDgn_RoleAuthBatch
        f.Text = roleName
        If f.ShowAndReturn(roleId, aci, rtIds, rtNames) <> DialogResult.OK Then Exit Sub
        Dim repo As New cTmpRepo
        repo.Connect(g_newConnState, "", "")
        For Each rtName As String In If(rtNames, "").Split(","c)
            If rtName = "" Then Continue For
            Dim tmp As New cTmp
            If Not repo.GetAcl(tmp, rtName) Then Throw New Exception(repo.ErrDescription)
            aci.RoleId = roleId : aci.RoleName = roleName : aci.UserId = 0
            tmp.Acl.Add(aci)
            If Not repo.SaveAcl(tmp, g_newConnState.loginInfo.userId) Then Throw New Exception(repo.ErrDescription)
        Next
    End Sub
End Class

Partial Public Class CesControl
    Public Shared Sub ImportRole()
        Dim f As New frmAdm_ImportRole
        f.ShowDialog()
    End Sub

End Class
End Namespace
