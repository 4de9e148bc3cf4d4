Namespace FenvaVex
''' <summary>The designer's dialogs, as Uo_Design and the add-in call them.</summary>
Partial Public Class CMControl
    ''' <summary>A template class: new under superId (classId 0) or the class classId; True with the saved
    ''' id, parent and name.</summary>
    Public Shared Function EditClass(ByRef classId As Integer, ByRef superId As Integer, ByRef className As String) As Boolean
        Return EditBOClass(cBOClassRepoFacotry.Create(ESClassType.TmpClass, g_newConnState), ESClassType.TmpClass, superId, classId, className)
    End Function

    ''' <summary>Orders the template classes under superId.</summary>
    Public Shared Function OrderClass(ByVal superId As Integer) As Boolean
        Dim repo As IcBOClassRepo = cBOClassRepoFacotry.Create(ESClassType.TmpClass, g_newConnState)
        Return New frmDgn_BOClassOrder().ShowAndReturn(repo.GetOne(superId), repo, ESClassType.TmpClass) = DialogResult.OK
    End Function

    ''' <summary>Reads the signed-in user (goUser, its options) again, after the designer deleted templates.</summary>
    Public Shared Sub UpdateGlobalVariable()
        Call New FenvaVexOperator().UpdateGlobalVariable()
    End Sub

    ''' <summary>The properties of template rtId (tabIndex: the page shown first).</summary>
    Public Shared Function TmpProp(ByVal rtId As String, ByRef rtName As String, ByVal tabIndex As Integer) As Boolean
        Return New frmDgn_TmpProp().ShowAndReturn(rtId, rtName, tabIndex)
    End Function

    ''' <summary>The rights on template rtId: its properties' page of rights (page 2, as the add-in's TmpAuth opens it).</summary>
    Public Shared Function TmpAuth(ByVal rtId As String, ByRef rtName As String) As Boolean
        Return TmpProp(rtId, rtName, 2)
    End Function

    ''' <summary>The condition that locks a template's records (its LockExp option).</summary>
    Public Shared Function TmpLockExp(ByVal rtId As String, ByVal rtName As String) As Boolean
        Dim repo As New cTmpRepo
        repo.Connect(g_newConnState, "", "")
        Dim t As cTmp = repo.GetOne(rtId, CESEnum_KeyName.esByRt, False)
        If t Is Nothing Then
            ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, rtName, True, 0)
            Return False
        End If
        Dim exp As String = t.Prop.LockExp
        If Not InputExp(exp, hostRtId:=rtId, formTitle:=rtName) Then Return False
        t.Prop.LockExp = exp
        t.Prop.LockExpOn = exp <> ""
        If repo.UpdateProp(t, False, False) Then Return True
        ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, rtName, True, 0)
        Return False
    End Function

    ''' <summary>Backs up the application (frmAdm_BackupApp).</summary>
    Public Shared Function BackupDB() As Boolean
        Return New frmAdm_BackupApp().ShowAndReturn(CStr(g_newConnState.loginInfo.appId)) = DialogResult.OK
    End Function

    ''' <summary>Restores the application from a backup file, after asking.</summary>
    Public Shared Function RestoreDB() As Boolean
        Dim dlg As New OpenFileDialog With {.Filter = "*.bak|*.bak", .Title = "恢复应用"}
        If dlg.ShowDialog() <> DialogResult.OK Then Return False
        If ErrorControl.EchoMsg("恢复将覆盖应用的全部数据，确定要恢复吗？", MessageBoxButtons.YesNo) <> DialogResult.Yes Then Return False
        Dim bk As New ESBackUpRepo
        bk.Connect(g_newConnState, "", "")
        If bk.RestoreApp(dlg.FileName) Then Return True
        ErrorControl.EchoError(bk.ErrNumber, bk.ErrDescription, "", True, 0)
        Return False
    End Function

    ''' <summary>The notice of template rtId (frmDgn_TmpNotice).</summary>
    Public Shared Function EditTmpNotice(ByVal rtId As String, ByVal rtName As String) As Boolean
        Return New frmDgn_TmpNotice().ShowAndReturn(rtId, rtName) = DialogResult.OK
    End Function

    ''' <summary>A copy of template rtId under a name the user gives; True with its id in newRtId.</summary>
    Public Shared Function TmpSaveAs(ByVal rtId As String, ByRef newRtId As String) As Boolean
        Dim repo As New cTmpRepo
        repo.Connect(g_newConnState)
        Dim t As cTmp = repo.GetOne(rtId, CESEnum_KeyName.esByRt, False)
        If t Is Nothing Then
            ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, "")
            Return False
        End If
        Dim name As String = t.Name
        Do
            If New FrmPubInput().ShowAndReturn("新模板名称", "模板另存为 - " & t.Name, name) <> DialogResult.OK Then Return False
            If repo.SaveAs(rtId, name, newRtId) Then Return True
            ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, t.Name)
        Loop
    End Function

    ''' <summary>The name and number of a query's copy, as the user gives them (frmDgn_QryNewName).</summary>
    Public Shared Function QrySaveAs(ByRef newQryName As String, ByRef newQryNo As String) As Boolean
        Return New frmDgn_QryNewName().ShowAndReturn(newQryName, newQryNo) = DialogResult.OK
    End Function
End Class
End Namespace
