' Thin wrappers that open one selection or input dialog each, call its ShowAndReturn with the
' caller's arguments, and turn the dialog result into a Boolean or a string. Results reach the
' caller only through the ByRef parameters passed straight to ShowAndReturn, so a wrapper can fill
' them only if the form writes them back. A second SelectUsers overload builds on the first, and
' GetColName separately maps fixed column names to resource strings. The module also holds a small
' tree node structure.
Namespace FenvaVex
Module PubSelectFunc
    Public Function SelectUsers(Optional ByRef ids As String = "", _
            Optional ByRef names As String = "", Optional ByRef logins As String = "", _
            Optional ByRef deptIds As String = "", Optional ByRef deptNames As String = "", _
            Optional rootDeptId As String = "", _
            Optional sameRoleUid As Integer = 0, Optional exceptUsers As String = "", _
            Optional multiSelect As Boolean = True) As Boolean
        Dim frm As New FrmPub_SelectUser
        ' True only for DialogResult.OK; any other result, such as a cancelled dialog, gives
        ' False, and the ByRef values are then whatever the form left in them.
        Dim rtVal As Boolean = frm.ShowAndReturn(ids, names, logins, deptIds, deptNames, rootDeptId, sameRoleUid, exceptUsers, multiSelect).Equals(DialogResult.OK)
        frm = Nothing
        SelectUsers = rtVal
    End Function
    ''' <summary>The chosen users' ids in ids, their names in users.</summary>
    Public Function SelectUsers(ByRef ids As String, ByRef users As UserSimples, ByVal rootDeptId As String, _
            ByVal sameRoleUid As Integer, ByVal exceptUsers As String, ByVal multiSelect As Boolean) As Boolean
        Dim names As String = ""
        ' Calls the first overload, leaving logins, deptIds and deptNames to their defaults, so
        ' those outputs are dropped; on failure users is not touched.
        If Not SelectUsers(ids, names, , , , rootDeptId, sameRoleUid, exceptUsers, multiSelect) Then Return False
        ' Only UserNames is filled, from the names string the first overload returned.
        users = New UserSimples With {.UserNames = names}
        Return True
    End Function
    Public Function SelectRole(ByRef ids As String, ByRef roles As String, Optional ByVal cantSelIds As String = "") As Boolean
        Dim frm As New frmPub_SelectRole
        ' cantSelIds is passed on unchanged, so whether those roles are blocked depends only on
        ' the role form.
        Dim rtVal As Boolean = frm.ShowAndReturn(ids, roles, cantSelIds).Equals(DialogResult.OK)
        frm = Nothing
        SelectRole = rtVal
    End Function
    Public Function SelectDept(ByRef ids As String, ByRef depts As String, Optional ByVal multi As Boolean = True, Optional ByVal rootId As String = "", Optional ByVal allDepts As Boolean = False, Optional ByRef isOuter As Boolean = False, Optional ByVal relaSub As Boolean = False) As Boolean
        Dim frm As New FrmPub_SelectDept
        ' isOuter is ByRef here as well, so the form can report it back alongside ids and depts.
        Dim rtVal As Boolean = frm.ShowAndReturn(ids, depts, multi, rootId, allDepts, isOuter, relaSub).Equals(DialogResult.OK)
        frm = Nothing
        SelectDept = rtVal
    End Function
    ''' <summary>
    ''' 2010-6-21 选择节点
    ''' </summary>
    Public Function SelectTree(ByRef treeId As Integer, ByRef treeFldId As Integer, ByRef treeName As String, ByRef treeFldName As String) As Boolean
        Dim frm As New frmPub_SelectTree
        ' All four values are ByRef and are only meaningful to the caller when the result is OK.
        If frm.ShowAndReturn(treeId, treeFldId, treeName, treeFldName) = DialogResult.OK Then
            Return True
        End If
        Return False
    End Function

    Public Function InputText(ByVal prompt As String, Optional ByVal title As String = "", _
    Optional ByVal content As String = "", Optional ByVal exists As String = "", Optional ByVal isPwd As Boolean = False, _
    Optional ByVal noCancel As Boolean = False, _
    Optional ByRef isOk As Boolean = False) As String
        Dim frm As New FrmPubInput
        Dim rtVal As String
        ' content is ByVal here, so any text the form writes back lands in this local copy, which
        ' is then returned on OK.
        If frm.ShowAndReturn(prompt, title, content, exists, isPwd, noCancel) = Windows.Forms.DialogResult.OK Then
            rtVal = content
            isOk = True
        Else
            ' Cancelling returns an empty string with isOk False, so callers must check isOk to
            ' tell a cancelled dialog from an empty entry.
            rtVal = ""
            isOk = False
        End If
        frm = Nothing
        Return rtVal
    End Function

    Public Function SetSchedule(ByRef sch As ESSchedule, Optional ByVal title As String = "") As Boolean
        Dim frm As New frmPub_Schedule
        ' sch is ByRef, so an edited schedule can reach the caller, but the Boolean alone says
        ' whether the user confirmed.
        If frm.ShowAndReturn(sch, title) = Windows.Forms.DialogResult.OK Then
            SetSchedule = True
        Else
            SetSchedule = False
        End If
        frm = Nothing
    End Function

    Public Function DataFilter(ByVal rtId As String, ByRef filter As String, _
    ByVal tp As CESEnum_DataTvType, ByVal tabs As Object) As Boolean
        Dim frm As New frmDat_DataFilter
        ' The argument order differs from this function's: filter goes last to ShowAndReturn,
        ' after rtId, tp and tabs.
        DataFilter = (frm.ShowAndReturn(rtId, tp, tabs, filter) = Windows.Forms.DialogResult.OK)
        frm = Nothing
    End Function
    '字段转名称
    Public Function GetColName(ByVal col As String) As String
        Dim rtval As String
        ' UCase makes the match case-insensitive, so "lockState" and "LOCKSTATE" both give
        ' resource R5410.
        Select Case UCase(col)
            Case "DATATABLE"
                rtval = ResourceControl.LoadResString("R5409")
            Case "LOCKSTATE"
                rtval = ResourceControl.LoadResString("R5410")
            Case "LSTFILLERNAME"
                rtval = ResourceControl.LoadResString("R5411")
            Case "FILLDATE"
                rtval = ResourceControl.LoadResString("R5412")
            Case "FILLUSERNAME"
                rtval = ResourceControl.LoadResString("R5413")
            Case "FILLDEPTNAME"
                rtval = ResourceControl.LoadResString("R5414")
            Case "RCDESC"
                ' RCDESC and WIDESC load the same resource, R5406.
                rtval = ResourceControl.LoadResString("R5406")
            Case "PRINTTIME"
                rtval = ResourceControl.LoadResString("R5423")
            Case "LSTFILLDATE"
                rtval = ResourceControl.LoadResString("R5424")
            Case "REPLACERNAME_LSTFILL"
                rtval = ResourceControl.LoadResString("R5425")
            Case "TNAME"
                rtval = ResourceControl.LoadResString("R5403")
            Case "CREBYNAME"
                rtval = ResourceControl.LoadResString("R5404")
            Case "CREDATE"
                rtval = ResourceControl.LoadResString("R5405")
            Case "WIDESC"
                rtval = ResourceControl.LoadResString("R5406")
            Case "DLDATE"
                rtval = ResourceControl.LoadResString("R5407")
            Case "COMDATE"
                rtval = ResourceControl.LoadResString("R5408")
            Case "COMBYNAME_A"
                ' COMBYNAME_A and REPLACERNAME_LSTFILL share resource R5425.
                rtval = ResourceControl.LoadResString("R5425")
            Case "PRINTFREQUENCY"
                ' This is the only case that returns directly and passes a second string argument
                ' to LoadResString.
                Return ResourceControl.LoadResString("R5426", "打印次数")

            Case Else
                ' Unknown column names give an empty string, not the input name.
                rtval = ""
        End Select
        Return rtval
    End Function

#Region "类型定义"
    ''' <summary>
    '''树状结点
    ''' </summary>
    Public Structure CESType_TreeNode
        ''' <summary>
        ''' Each node is three strings: key, Fkey and value.
        ''' </summary>
        Dim key As String
        Dim Fkey As String
        Dim value As String
    End Structure
#End Region
End Module
End Namespace
