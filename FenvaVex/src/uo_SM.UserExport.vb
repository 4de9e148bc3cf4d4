' Exports all users to an Excel file, rolls back registered users picked in the grid, changes the
' file server password and forwards two delete menu items. ExportUsers builds a DataTable with
' eleven fixed columns followed by one column per custom property whose real name starts with
' "[APF". It fills a row per user and hands the table to ExportToExcel. Signature files and
' file-type property files are moved next to the target file, and their new paths are written into
' the row. The rollback toolbar button and popup menu item share RollbackRegUser.
Imports System.IO

Namespace FenvaVex
Partial Public Class uo_SM
    Inherits Uo_BaseControl

    Private Sub ExportUsers(ByVal filePath As String)
        Dim userAddPropSettingRepo = New ESUserAddPropSettingRepo()
        userAddPropSettingRepo.Connect(g_newConnState, "", "")
        Dim count As Integer
        Dim addPropSettings As ESUserAddPropSettings = userAddPropSettingRepo.GetAll(count)
        Dim i As Integer
        '只取出[APF]开头的自定义属性
        For i = addPropSettings.Count - 1 To 0 Step -1
            If Not addPropSettings(i).RealName.StartsWith("[APF") Then
                addPropSettings.RemoveById(addPropSettings(i).Id)
            End If
        Next
        Dim dataTable = New DataTable()
        dataTable.TableName = ResourceControl.LoadResString("R50005", "用户")

        dataTable.Columns.Add(ResourceControl.LoadResString("R51817", "姓名"), GetType(String))
        dataTable.Columns.Add(ResourceControl.LoadResString("R51838", "显示名"), GetType(String))
        dataTable.Columns.Add(ResourceControl.LoadResString("R51818", "登录名"), GetType(String))
        dataTable.Columns.Add(ResourceControl.LoadResString("R51814", "部门"), GetType(String))
        dataTable.Columns.Add(ResourceControl.LoadResString("R51843", "密码"), GetType(String))
        dataTable.Columns.Add(ResourceControl.LoadResString("R51819", "手机"), GetType(String))
        dataTable.Columns.Add(ResourceControl.LoadResString("R51820", "电子邮件"), GetType(String))
        dataTable.Columns.Add(ResourceControl.LoadResString("R51841", "微信号"), GetType(String))
        dataTable.Columns.Add(ResourceControl.LoadResString("R51821", "角色"), GetType(String))
        dataTable.Columns.Add(ResourceControl.LoadResString("R51844", "是否是LDAP账户"), GetType(String))
        dataTable.Columns.Add(ResourceControl.LoadResString("R25715", "电子签章"), GetType(String))
        ' Custom property columns start at index 11 and keep the filtered setting order, which the
        ' row loop relies on through 11 + j.
        For i = 0 To addPropSettings.Count - 1
            dataTable.Columns.Add(addPropSettings(i).Name, GetFieldType(addPropSettings(i)))
        Next

        Dim userRepo = New ESUserRepo()
        userRepo.Connect(g_newConnState, "", "")
        ' The comma-separated id list built here is used for both the custom property and
        ' signature lookups, so each is fetched once for all users.
        Dim users As ESUsers = userRepo.GetList("", 0, -1, "", False, "", False, 0, False)
        Dim userIds As String = ""
        For i = 0 To users.Count - 1 Step 1
            AppItemToList(CStr(users(i).Id), userIds, ",", False)
        Next
        Dim userIdAddProps As Dictionary(Of Integer, CESType_UserAddProp) = userRepo.GetUsersAddProp(userIds, addPropSettings)
        '电子签章
        Dim signRepo As New ESSignatureRepo()
        signRepo.Connect(g_newConnState, "", "")
        Dim userIdSign As Dictionary(Of Integer, ESSignature) = signRepo.GetUserSign(userIds)

        ' Users without stored custom properties keep whatever AddProp they already had.
        For i = 0 To users.Count - 1
            If userIdAddProps.ContainsKey(users(i).Id) Then
                users(i).AddProp = userIdAddProps(users(i).Id)
            End If
        Next
        For i = 0 To users.Count - 1 Step 1
            ' The account named WxUser is left out of the export.
            If users(i).Name = "WxUser" Then
                Continue For
            End If
            Dim row = dataTable.NewRow()
            row(0) = users(i).Name
            row(1) = users(i).DispName
            row(2) = users(i).Login
            row(3) = users(i).DeptName
            row(4) = "" '使用空字符串代替密码，原用户设置的密码是用cESEncrypt.cls“防篡改”加密后存在数据库里的，不可转换为明文密码
            row(5) = users(i).MobilePhone
            row(6) = users(i).Email
            row(7) = users(i).WxAccount
            row(8) = users(i).RoleNames
            row(9) = IIf(Not String.IsNullOrEmpty(users(i).LdDn), ResourceControl.LoadResString("R50097", "是"), ResourceControl.LoadResString("R60085", "否"))
            Dim fileName As String
            If userIdSign.ContainsKey(users(i).Id) Then
                ' The signature file is moved, not copied, into the folder of the export file
                ' under its signature name, replacing any file already there; the row then holds
                ' the new path.
                fileName = Path.GetDirectoryName(filePath) & "\" & userIdSign(users(i).Id).SignatureName
                If System.IO.File.Exists(fileName) Then
                    System.IO.File.Delete(fileName)
                End If
                System.IO.File.Move(userIdSign(users(i).Id).SignatureFilePath, fileName)
                row(10) = fileName
            Else
                row(10) = ""
            End If
            For j = 0 To addPropSettings.Count - 1
                If addPropSettings(j).BaseType = CESEnum_BaseType.BT_File Then
                    fileName = CStr(users(i).AddProp.List(addPropSettings(j).Name))
                    ' Empty file values leave the cell unset.
                    If String.IsNullOrEmpty(fileName) Then
                        Continue For
                    End If
                    If System.IO.File.Exists(Path.GetDirectoryName(filePath) & "\" & Path.GetFileName(fileName)) Then
                        System.IO.File.Delete(Path.GetDirectoryName(filePath) & "\" & Path.GetFileName(fileName))
                    End If
                    System.IO.File.Move(fileName.Substring(0, fileName.LastIndexOf(".")), Path.GetDirectoryName(filePath) & "\" & Path.GetFileName(fileName))
                    fileName = Path.GetDirectoryName(filePath) & "\" & Path.GetFileName(fileName)
                    row(11 + j) = fileName
                Else
                    Dim tstr As String = CStr(users(i).AddProp.List(addPropSettings(j).Name))
                    ' A missing value is stored as DBNull rather than an empty string.
                    row(11 + j) = IIf(tstr Is Nothing, DBNull.Value, tstr)
                End If
            Next
            dataTable.Rows.Add(row)
        Next i
        ' Errors before this point, such as a failed file move, are not caught here; only the
        ' export and its success message are guarded.
        ExportToExcel(dataTable, filePath)
    End Sub

    Private Sub ExportToExcel(ByVal dataTable As DataTable, ByVal filePath As String)
        Try
            Dim operatorExcel As New ExcelOperator()
            operatorExcel.Export(dataTable, filePath)
            MessageBox.Show(ResourceControl.LoadResString("R27018", "导出成功"))
        Catch ex As Exception
            EchoError(-1, ex.Message, "", True, 0)
        End Try
    End Sub

    Private Sub tbRollback_Click(sender As Object, e As EventArgs) Handles tbRollback.Click
        RollbackRegUser()
    End Sub

    Private Sub mPopRollback_Click(sender As Object, e As EventArgs) Handles mPopRollback.Click
        RollbackRegUser()
    End Sub

    Private Sub RollbackRegUser()
        ' An empty grid ends the rollback before any connection is made.
        If grd.RowCount = 0 Then Exit Sub
        Dim objUser As New ESUserRepo
        objUser.Connect(g_newConnState, "", "")
        Dim sIds As String = ""
        For i As Integer = 0 To grd.RowCount - 1
            If grd.Rows(i).Selected Then
                ' Column 1 of each selected row supplies the id added to the comma list.
                AppItemToList(grd.Text(i, 1), sIds, ",", False)
            End If
        Next
        ' On failure the repository's error is shown and the grid is not refreshed.
        If Not objUser.RollbackRegUser(sIds) Then
            EchoError(objUser.ErrNumber, objUser.ErrDescription, "", True, 0)
            Exit Sub
        End If
        RefreshGrid(1, 0, "", SortOrder.None)
    End Sub

    Private Sub tPopChgPwd_Click(sender As Object, e As EventArgs) Handles tPopChgPwd.Click
        Dim sPwd As String = ""
        If Not CMControl.ChgPwdWhenLogin(sPwd) Then Exit Sub
        ' A False result or an empty password stores nothing.
        If String.IsNullOrEmpty(sPwd) Then Exit Sub
        Dim objNfs As New cNFSServer()
        Dim objNfsMan As New NFSServerRepo
        objNfsMan.Connect(g_newConnState, "", "")
        ' The trimmed password is stored only in encrypted form. A failed update is shown through
        ' EchoError.
        If Not objNfsMan.UpdatePwd(objNfs.EncrpytWinUserPwd(Trim(sPwd))) Then
            EchoError(objNfsMan.ErrNumber, objNfsMan.ErrDescription, "", True, 0)
        End If
    End Sub

    Private Sub mOpDelAll_Click(sender As Object, e As EventArgs) Handles mOpDelAll.Click
        Del_All()
    End Sub

    Private Sub mOpDelFilter_Click(sender As Object, e As EventArgs) Handles mOpDelFilter.Click
        Del_ByFilter()
    End Sub
End Class
End Namespace
