Namespace FenvaVex
''' <summary>The dialogs of system management (uo_SM) opened by name.</summary>
Partial Public Class CMControl
    ''' <summary>A department new under key (no "") or the one numbered no; key then holds its number.</summary>
    Public Shared Function EditDept(ByVal no As String, ByRef key As String, ByVal isOuter As Boolean, ByRef name As String, ByRef isOuterOut As Boolean, ByRef deptId As Integer) As Boolean
        Return New frmAdm_Dept().ShowAndReturn(no, key, isOuter, name, isOuterOut, deptId) = DialogResult.OK
    End Function

    ''' <summary>The domain, its server and the account to read it with, from frmConnDomain.</summary>
    Public Shared Function ConnDomain(ByRef domainName As String, ByRef domainServer As String, ByRef userName As String, ByRef userPwd As String) As Boolean
        Return New frmConnDomain().ShowAndReturn(domainName, domainServer, userName, userPwd) = DialogResult.OK
    End Function

    ''' <summary>Orders the departments directly under superNo.</summary>
    Public Shared Function OrderDept(ByVal superNo As String) As Boolean
        Dim repo As New ESDeptRepo
        repo.Connect(g_newConnState, "", "")
        Dim l As ESDepts = repo.GetList(-1, "")
        If l Is Nothing Then Throw New Exception(repo.ErrDescription)
        l.RemoveAll(Function(d) d.SuperNo <> superNo)
        Dim nos As String = ""
        If Not New frmPub_Order().ShowAndReturn(l.ConvertAll(Function(d) New KeyValuePair(Of String, String)(d.No, d.Name)), nos) Then Return False
        If repo.UpdateOrderNum(nos) Then Return True
        EchoError(repo.ErrNumber, repo.ErrDescription)
        Return False
    End Function

    ''' <summary>The administrators of a department: they manage it and the departments under it.</summary>
    Public Shared Sub ManageDept(ByVal deptId As Integer, ByVal deptName As String)
        Dim repo As New ESUserRepo
        repo.Connect(g_newConnState, "", "")
        Dim ids As String = repo.GetDeptAdmins(deptId), names As String = ""
        If Not PubSelectFunc.SelectUsers(ids, names) Then Exit Sub
        If Not repo.SetDeptAdmins(deptId, ids) Then EchoError(repo.ErrNumber, repo.ErrDescription, deptName)
    End Sub

    ''' <summary>A role group new (name "") or named name, and the roles in it.</summary>
    Public Shared Function EditRoleGroup(ByVal name As String) As Boolean
        Dim repo As New ESRoleGroupRepo
        repo.Connect(g_newConnState, "", "")
        Dim groups As ESRoleGroups = repo.GetList()
        If groups Is Nothing Then Throw New Exception(repo.ErrDescription)
        Dim g As ESRoleGroup = If(groups(name), New ESRoleGroup)
        Dim bOk As Boolean
        g.Name = InputText(LoadResString("R50121", "角色组名称"), LoadResString("R50004", "角色组"), g.Name, "", False, False, bOk)
        If Not bOk Then Return False
        Dim roleNames As String = ""
        If Not PubSelectFunc.SelectRole(g.RoleIds, roleNames) Then Return False
        If repo.Save(g) Then Return True
        EchoError(repo.ErrNumber, repo.ErrDescription)
        Return False
    End Function

    ''' <summary>A role class new under superId (classId 0) or renamed.</summary>
    Public Shared Function EditRoleClass(ByVal superId As Integer, ByRef classId As Integer, ByRef className As String) As Boolean
        Return New frmAdm_RoleClass().ShowAndReturn(superId, classId, className)
    End Function

    ''' <summary>The dialog of the 权限策略 row level: 1 the rights-assignment policy, 2 the templates' protection password, 3 the password policy.</summary>
    Public Shared Sub SafeSetting(ByVal level As Integer)
        If level = 1 Then Call New frmAdm_SafeAcl().ShowDialog()
        If level = 2 Then Call New frmAdm_SafeTmp().ShowDialog()
        If level = 3 Then Call New frmAdm_SafePwd().ShowDialog()
    End Sub

    Public Shared Function SearchLog(ByRef filter As CESType_FilterLog) As Boolean
        Return New frmDgn_LogFilter().ShowAndReturn(filter)
    End Function

    ''' <summary>Hands the records the user made over to another user, chosen here.</summary>
    Public Shared Function HandOverJob(ByVal userId As String, ByVal userName As String) As Boolean
        Dim ids As String = "", names As String = ""
        If Not PubSelectFunc.SelectUsers(ids, names, , , , "", 0, userId, False) OrElse ids = "" Then Return False
        Dim repo As New ESUserRepo
        repo.Connect(g_newConnState, "", "")
        If repo.HandOverJob(CInt(userId), CInt(ids)) Then Return True
        EchoError(repo.ErrNumber, repo.ErrDescription, userName)
        Return False
    End Function

    ''' <summary>A data-delete task new (name "") or named name.</summary>
    Public Shared Function EditDelTaskData(ByVal name As String) As Boolean
        Return New frmAdm_DelTask().ShowAndReturn(name) = DialogResult.OK
    End Function
End Class

Partial Public Class CesControl
    ''' <summary>Departments from a workbook: number, name, number of the one above (as exported).</summary>
    Public Shared Function ImportDept() As Boolean
        Return New frmAdm_ImportDept().ShowAndReturn("") = DialogResult.OK
    End Function

    ''' <summary>Users from a workbook: login, name, department number, e-mail, mobile (first sheet, a header row).</summary>
    Public Shared Sub ImportUser()
        Dim sFile As String = ModFolder.SelectFileDlg("xlsx", True, "")
        If sFile = "" Then Exit Sub
        Try
            Dim rows(,) As Object = ReadXlsData(sFile, 1, 0, False)
            Dim repo As New ESUserRepo, dRepo As New ESDeptRepo
            repo.Connect(g_newConnState, "", "")
            dRepo.Connect(g_newConnState, "", "")
            Dim n As Integer = 0, errs As String = ""
            For r As Integer = 1 To rows.GetUpperBound(0)
                Dim d As ESDept = dRepo.GetOne(CStr(rows(r, 2)))
                Dim u As New ESUser With {.Login = CStr(rows(r, 0)), .Name = CStr(rows(r, 1)), .Email = CStr(rows(r, 3)), .MobilePhone = CStr(rows(r, 4))}
                If d IsNot Nothing Then u.DeptId = d.Id : u.IsOuter = d.IsOuter
                If d IsNot Nothing AndAlso repo.Save(u, False, False, False) Then n += 1 Else errs &= vbCrLf & u.Login & ": " & If(d Is Nothing, dRepo.ErrDescription, repo.ErrDescription)
            Next
            EchoMsg(ErrorControl.GetErrMsg(LoadResString("R50294", "导入 @ 个用户"), n) & errs)
        Catch ex As Exception
            EchoError(-1, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The cells of a sheet (sheet from 1) of a workbook as (row, column) from 0; the first rows
    ''' skipped; trimmed text when asText... (values otherwise).
    ''' </summary>
    Public Shared Function ReadXlsData(ByVal fileName As String, ByVal sheet As Integer, ByVal skipRows As Integer, ByVal asText As Boolean) As Object(,)
        Using wb As New ClosedXML.Excel.XLWorkbook(fileName)
            Dim ws As ClosedXML.Excel.IXLWorksheet = wb.Worksheet(sheet)
            Dim used As ClosedXML.Excel.IXLRange = ws.RangeUsed()
            If used Is Nothing Then Return New Object(-1, -1) {}
            Dim nr As Integer = used.RowCount() - skipRows, nc As Integer = used.ColumnCount()
            Dim a(nr - 1, nc - 1) As Object
            For r As Integer = 0 To nr - 1
                For c As Integer = 0 To nc - 1
                    Dim cell As ClosedXML.Excel.IXLCell = used.Cell(r + 1 + skipRows, c + 1)
                    a(r, c) = If(asText, cell.GetFormattedString().Trim(), If(cell.IsEmpty(), "", cell.Value.ToString()))
                Next
            Next
            Return a
        End Using
    End Function

    ''' <summary>
    ''' Writes a workbook: sheet i of sheetNames holds the array data(2i) from its lower bounds on (a
    ''' one-dimensional array is one row); data(2i+1), when there, flags its columns (binary, link).
    ''' </summary>
    Public Shared Sub PopExportExl(ByVal fileName As String, ByVal sheetNames As List(Of String), ByVal data As ArrayList)
        Using wb As New ClosedXML.Excel.XLWorkbook()
            For i As Integer = 0 To sheetNames.Count - 1
                Dim ws As ClosedXML.Excel.IXLWorksheet = wb.Worksheets.Add(sheetNames(i))
                Dim a As Array = If(i * 2 < data.Count, CType(data(i * 2), Array), Nothing)
                If a Is Nothing Then Continue For
                Dim c0 As Integer = a.GetLowerBound(a.Rank - 1), r0 As Integer = a.GetLowerBound(0)
                For r As Integer = r0 To If(a.Rank = 1, r0, a.GetUpperBound(0))
                    For c As Integer = c0 To a.GetUpperBound(a.Rank - 1)
                        ws.Cell(r - r0 + 1, c - c0 + 1).Value = CStr(If(a.Rank = 1, a.GetValue(c), a.GetValue(r, c)))
                    Next
                Next
            Next
            wb.SaveAs(fileName)
        End Using
    End Sub
End Class
End Namespace
