Namespace FenvaVex
' The designer's table, field, data-standard and data-source dialogs, as the designer tree opens them.
Partial Public Class CMControl

    ''' <summary>Edits the external data source id (0: a new one); True when it was saved, with its id and name.</summary>
    Public Shared Function EditFDataBase(ByRef id As Integer, ByRef name As String) As Boolean
        Dim frm As New frmSys_ds
        EditFDataBase = (frm.ShowAndReturn(id, name) = DialogResult.OK)
        frm.Dispose()
    End Function

    ''' <summary>Edits the drop-down standard name ("" for a new one in classId); isNew tells whether one was made.</summary>
    Public Shared Function EditDropdown(ByRef name As String, ByVal classId As Integer, ByRef isNew As Boolean) As Boolean
        Return EditStd(New frmAdm_StdDropdown, name, classId, isNew)
    End Function

    ''' <summary>Edits the tree standard name, as EditDropdown.</summary>
    Public Shared Function EditTree(ByRef name As String, ByVal classId As Integer, ByRef isNew As Boolean) As Boolean
        Return EditStd(New frmAdm_StdTree, name, classId, isNew)
    End Function

    ''' <summary>Edits the list standard name, as EditDropdown.</summary>
    Public Shared Function EditList(ByRef name As String, ByVal classId As Integer, ByRef isNew As Boolean) As Boolean
        Return EditStd(New frmAdm_StdList, name, classId, isNew)
    End Function

    ''' <summary>Edits the auto-id standard name, as EditDropdown.</summary>
    Public Shared Function EditAutoId(ByRef name As String, ByVal classId As Integer, ByRef isNew As Boolean) As Boolean
        Return EditStd(New frmAdm_StdAutoId, name, classId, isNew)
    End Function

    ''' <summary>Edits the form-control standard name, as EditDropdown.</summary>
    Public Shared Function EditFormControl(ByRef name As String, ByVal classId As Integer, ByRef isNew As Boolean) As Boolean
        Return EditStd(New frmAdm_StdFormControl, name, classId, isNew)
    End Function

    ''' <summary>Picks a table the user may design, as ModDgnSelect.SelectTable.</summary>
    Public Shared Function SelectTable(ByRef tableId As String, ByVal includeCollect As Boolean, ByVal noSys As Boolean, ByVal setMbObj As Boolean,
                                       ByRef resetTable As Boolean, ByVal tableType As String, ByVal createdOnly As Boolean, ByRef sqlTableName As String) As Boolean
        Return ModDgnSelect.SelectTable(tableId, includeCollect, noSys, setMbObj, resetTable, tableType, createdOnly, sqlTableName)
    End Function

    ''' <summary>Edits the 2-D bar code model id (0 for a new one in classId); isNew tells whether one was made.</summary>
    Public Shared Function Edit2dBarcode(ByVal id As Integer, ByVal classId As Integer, ByRef isNew As Boolean) As Boolean
        Dim frm As New frmAdm_Std2dBarcode
        Dim name As String = ""
        Edit2dBarcode = frm.ShowAndReturn(classId, id, False, name)
        isNew = (id = 0) And Edit2dBarcode
        frm.Dispose()
    End Function

    ''' <summary>The indexes of data table dtId (dtName).</summary>
    Public Shared Sub ManageIndex(ByVal dtId As Integer, ByVal dtName As String)
        Dim frm As New frmAdm_ManageIndex
        frm.ShowAndReturn(dtId, dtName)
        frm.Dispose()
    End Sub

    ''' <summary>The backup rows of data table dtId, to look through and delete.</summary>
    Public Shared Sub TableBak(ByVal dtId As Integer)
        Dim frm As New frmAdm_TableBak
        frm.ShowAndReturn(dtId)
        frm.Dispose()
    End Sub

    ''' <summary>Orders the standard classes of kind stdType under superId; True when the order was kept.</summary>
    Public Shared Function OrderStdClass(ByVal superId As Integer, ByVal stdType As CESEnum_StdType) As Boolean
        Dim frm As New frmDgn_StdClassOrder
        OrderStdClass = (frm.ShowAndReturn(superId, stdType) = DialogResult.OK)
        frm.Dispose()
    End Function

    ''' <summary>Shows the numbers field rtfId already holds under auto-id stdId, from which the standard's next number is set.</summary>
    Public Shared Function ShowInitAutoId(ByVal stdId As String, ByVal rtfId As String, ByRef autoId As ESStdAutoId) As Boolean
        Dim frm As New frmDgn_ShowInitAutoId
        ShowInitAutoId = (frm.ShowAndReturn(stdId, rtfId, autoId) = DialogResult.OK)
        frm.Dispose()
    End Function

    ''' <summary>Picks data standards (frmDgn_SelectStd); True on OK with their ids, names, kind(s) and the list's table.</summary>
    Public Shared Function SelectStds(ByVal find2dBarcode As Boolean, ByVal findSign As Boolean, ByRef stdIds As String, ByRef stdNames As String, ByRef stdType As Integer, ByRef stdTypes As String, ByRef stdDtName As String) As Boolean
        Dim frm As New frmDgn_SelectStd
        SelectStds = (frm.ShowAndReturn(find2dBarcode, findSign, stdIds, stdNames, stdType, stdTypes, stdDtName) = DialogResult.OK)
        frm.Dispose()
    End Function

    ''' <summary>The tables and fields of template rtId (frmDgn_Tables).</summary>
    Public Shared Sub ShowTables(ByVal rtId As String)
        Dim frm As New frmDgn_Tables
        frm.ShowAndReturn(rtId, "", False)
        frm.Dispose()
    End Sub

    ''' <summary>Registers table tabName (schem, tabType) of external source dsName (database db) as an ES table; True with its name and id.</summary>
    Public Shared Function RegTable(ByVal db As String, ByVal dbmsType As Integer, ByVal dsName As String, ByVal tabName As String, ByVal schem As String, ByVal tabType As String, ByRef dispName As String, ByRef tabId As Integer) As Boolean
        Dim frm As New frmAdm_RegFdsTable
        RegTable = (frm.ShowAndReturn(db, dbmsType, dsName, tabName, schem, tabType, dispName, tabId) = DialogResult.OK)
        frm.Dispose()
    End Function

    ''' <summary>Edits view id (0: a new one in classId); True when it was saved, with its name; deleted tells whether it was deleted (offered when canDelete).</summary>
    Public Shared Function EditView(ByVal id As Integer, ByRef name As String, ByVal canDelete As Boolean, ByVal classId As Integer, ByRef deleted As Boolean) As Boolean
        Dim frm As New frmDgn_View
        EditView = frm.ShowAndReturn(id, name, canDelete, classId, deleted)
        frm.Dispose()
    End Function

    ''' <summary>A view class: new under superId (classId 0) or the class classId; True with the saved id, parent and name.</summary>
    Public Shared Function EditViewClass(ByRef superId As Integer, ByRef classId As Integer, ByRef className As String) As Boolean
        Dim repo As New ESViewClassRepo
        repo.Connect(g_newConnState)
        Return EditBOClass(repo, ESClassType.ViewClass, superId, classId, className)
    End Function

    ''' <summary>Orders the view classes under superId.</summary>
    Public Shared Function OrderViewClass(ByVal superId As Integer) As Boolean
        Dim repo As New ESViewClassRepo
        repo.Connect(g_newConnState)
        Dim r As IcBOClassRepo = repo
        Return New frmDgn_BOClassOrder().ShowAndReturn(r.GetOne(superId), r, ESClassType.ViewClass) = DialogResult.OK
    End Function

    ''' <summary>A standard class of kind stdType: new under superId (classId 0) or the class classId; True with the saved id, parent and name.</summary>
    Public Shared Function EditStdClass(ByRef classId As Integer, ByRef superId As Integer, ByVal stdType As CESEnum_StdType, ByRef className As String) As Boolean
        Dim repo As New ESStdClassRepo
        repo.Connect(g_newConnState)
        repo.StdType = stdType
        Return EditBOClass(repo, ESClassType.TmpClass, superId, classId, className)
    End Function

    Private Shared Function EditBOClass(ByVal repo As IcBOClassRepo, ByVal classType As ESClassType, ByRef superId As Integer, ByRef classId As Integer, ByRef className As String) As Boolean
        Dim c As cBOClass = If(classId = 0, cBOClassFactory.Create(classType), repo.GetOne(classId))
        If c Is Nothing Then
            ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, "", True, 0)
            Return False
        End If
        If classId = 0 Then c.SuperId = superId
        If New frmDgn_cBOClass().ShowAndReturn(c, repo) <> DialogResult.OK Then Return False
        classId = c.ClassId : superId = c.SuperId : className = c.ClassName
        Return True
    End Function

    ''' <summary>Edits the data type name ("": a new one); True when it was saved.</summary>
    Public Shared Function EditDataType(ByVal name As String) As Boolean
        Dim frm As New frmDgn_DataType
        EditDataType = (frm.ShowAndReturn(name) = DialogResult.OK)
        frm.Dispose()
    End Function

    ''' <summary>Shows the rows of view name (frmRun_PopView).</summary>
    Public Shared Sub PopView(ByVal name As String)
        Dim frm As New frmRun_PopView
        frm.ShowAndReturn(name)
        frm.Dispose()
    End Sub

    ''' <summary>Runs standard name as a filler meets it, its values in a picker; kind: the designer's node type
    ''' less 6 (0 drop-down, 1 list, 2 tree).</summary>
    Public Shared Sub PopStd(ByVal name As String, ByVal kind As Integer)
        Dim repo As Object
        Select Case kind
            Case 0
                repo = New ESStdDropdownRepo
            Case 1
                repo = New ESStdListRepo
            Case 2
                repo = New ESStdTreeRepo
            Case Else
                Exit Sub
        End Select
        repo.Connect(g_newConnState)
        Dim std As Object = repo.GetOne(name)
        Dim rs As CLDBCommon.IESRecordset = Nothing
        If std IsNot Nothing Then rs = repo.Execute(std)
        If rs Is Nothing Then
            ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, name, True, 0)
            Exit Sub
        End If
        Dim selected As String = ""
        Dim frm As New frmDgn_SelectObject
        frm.Text = name
        frm.ShowAndReturn(CLDBCommon.TransData.TransRs(rs), False, "1", selected)
        frm.Dispose()
    End Sub

    Private Shared Function EditStd(ByVal frm As Object, ByRef name As String, ByVal classId As Integer, ByRef isNew As Boolean) As Boolean
        isNew = (name = "")
        EditStd = (frm.ShowAndReturn(name, classId, False) = DialogResult.OK)
        isNew = isNew And EditStd
        frm.Dispose()
    End Function

End Class
End Namespace
