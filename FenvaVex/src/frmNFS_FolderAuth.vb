' A modal dialog for viewing and editing a folder's access list. SetAuth stores the folder and
' shows the form; Load copies the folder name and each Acl entry into the grid, one row per entry.
' The add buttons append role or user rows with every permission on. OK runs ValidInput, rebuilds
' m_oFolder.Acl from the grid and sends it through NFSFolderRepo.SetAcl. SetAuth returns True only
' when that save succeeds.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports FenvaVex.ClNFS
Namespace FenvaVex
Friend Class frmNFS_FolderAuth
    Inherits BaseDialogForm

    ''' <summary>
    ''' Values are 1-based column positions and must follow the order of the AddCol calls in
    ''' InitGrd. Grid rows are 0-based wherever grd.Text is called.
    ''' </summary>
    Private Enum grdCol
        AuthTypeDesc = 1
        RoleName = 2
        DeptScope = 3
        DeptIds = 4
        DeptNames = 5
        All = 6
        CreDir = 7
        DelDir = 8
        RenameDir = 9
        CreFile = 10
        UpdFile = 11
        DelFile = 12
        DownLoadFile = 13
        ListSub = 14
        AuthId = 15
        RoleId = 16
        AuthType = 17
    End Enum

    ''' <summary>
    ''' Set by SetAuth before ShowDialog, because Load and cmdOk read it.
    ''' </summary>
    Private m_oFolder As cNFSFolder
    ''' <summary>
    ''' Stays False on Cancel, on a failed check and on a failed save; only a successful SetAcl sets
    ''' it.
    ''' </summary>
    Private m_bOK As Boolean

    Private m_sByRole As String
    Private m_sByUser As String
    ''' <summary>
    ''' Text shown in the department-names cell when a row has no department scope. IsSame treats
    ''' this text as an empty list.
    ''' </summary>
    Private m_sNone As String

    Private Sub cmdAddRole_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddRole.Click
        On Error GoTo EventErr
        Dim sIDs As String
        Dim sNames As String
        sIDs = ""
        sNames = ""
        ' GetRolesInGrd passes the built-in roles already in the grid to the role picker as a
        ' comma list.
        If SelectRole(sIDs, sNames, GetRolesInGrd()) Then
            AddItem(sIDs, sNames, 0)
        End If
        DelState()
EventExit:
        Exit Sub
EventErr:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume EventExit
    End Sub

    Private Function GetRolesInGrd() As String
        GetRolesInGrd = ""
        If grd.RowCount = 0 Then Exit Function
        Dim sRoles As String

        Try
            sRoles = ""
            For i As Integer = 0 To grd.RowCount - 1
                ' For role rows, the RoleId column holds the role id.
                If grd.Text(i, grdCol.AuthType) = "0" AndAlso SimpleQry.RoleIsBuiltIn(grd.Text(i, grdCol.RoleId)) Then
                    AppItemToList(grd.Text(i, grdCol.RoleId), sRoles, ",", False)
                End If
            Next i
            GetRolesInGrd = sRoles

        Catch ex As Exception
            ' Any failure gives an empty list rather than stopping the add.
            GetRolesInGrd = ""
        End Try

    End Function

    Private Sub cmdAddUser_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddUser.Click
        On Error GoTo EventErr
        Dim sIDs As String
        Dim sNames As String
        Dim sDepts As String
        Dim sDeptNames As String

        Dim gsLoginNames As String = ""

        sIDs = ""
        sNames = ""
        sDepts = ""
        sDeptNames = ""
        gsLoginNames = ""

        ' Users are added with authType 1. AddItem skips users who already have a row.
        If SelectUsers(sIDs, sNames, sDepts, sDeptNames, gsLoginNames, "", 0, "", True) Then
            AddItem(sIDs, sNames, 1)
        End If
        DelState()
EventExit:
        Exit Sub
EventErr:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume EventExit
    End Sub

    Private Sub AddItem(ByVal ids As String, ByVal names As String, _
                        ByVal authType As Int16)

        Dim IDArr() As String
        Dim nameArr() As String
        Dim lRow As Integer
        Dim i As Int16
        Dim j As Integer
        Dim bAdd As Boolean
        Dim oNfsAci As cNFSFolderAci

        ' The id and name lists are split in parallel, so the i-th name must belong to the i-th
        ' id.
        IDArr = Split(ids, ",")
        nameArr = Split(names, ",")

        For i = 0 To UBound(IDArr)
            bAdd = True
            ' Duplicate users are rejected here. Duplicate roles are left to ValidInput, which
            ' compares department scopes.
            If authType = 1 Then
                '按用户不允许重复
                For j = 0 To grd.RowCount - 1
                    ' User rows keep the user id in the RoleId column, so this compares user ids.
                    ' With Option Strict Off, the Int16 authType is compared against the cell
                    ' text.
                    If grd.Text(j, grdCol.AuthType) = authType And _
                        grd.Text(j, grdCol.RoleId) = IDArr(i) Then
                        bAdd = False
                        Exit For
                    End If
                Next j
            End If
            If bAdd Then
                ' The new row count is the 1-based index of the new last row, which is the
                ' convention SetAciToGrd_ expects.
                grd.RowCount = grd.RowCount + 1
                lRow = grd.RowCount
                oNfsAci = New cNFSFolderAci
                With oNfsAci
                    '角色ID,角色名称
                    .RoleId = IIf(authType = 0, IDArr(i), 0)
                    .RoleName = IIf(authType = 0, nameArr(i), "")

                    '用户ID,用户名称
                    .AuthType = authType
                    .UserId = IIf(authType <> 0, IDArr(i), 0)
                    .UserName = IIf(authType <> 0, nameArr(i), "")

                    ' A new entry starts with all eight permissions granted and with no department
                    ' scope.
                    .ListSub = True
                    .CreDir = True
                    .DelDir = True
                    .RenameDir = True
                    .CreFile = True
                    .UpdFile = True
                    .DelFile = True
                    .DownLoadFile = True
                End With

                Call SetAciToGrd_(lRow, oNfsAci)
            End If
        Next i

        grd.AutoResizeColumns()

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdDelAuth_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelAuth.Click
        Dim dRow As DataGridViewRow

        ' Deletes only the highlighted rows; nothing is saved until OK.
        For Each dRow In grd.SelectedRows
            grd.Rows.Remove(dRow)
        Next
        Call DelState()
    End Sub


    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

        If Not ValidInput() Then
            Exit Sub
        End If
        Dim oAcl As cNFSFolderAci

        '应用到grd里面
        Dim i As Int32

        ' The folder's in-memory list is replaced before the server call. If SetAcl fails, the
        ' caller's object still holds the rebuilt list.
        m_oFolder.Acl.Clear()

        With grd
            For i = 0 To grd.RowCount - 1
                ' Rows with every permission cleared are dropped rather than saved. Cells hold the
                ' text "True" or "False", as CStr writes them.
                If .Text(i, grdCol.CreDir) = "True" Or _
                    .Text(i, grdCol.DelDir) = "True" Or _
                    .Text(i, grdCol.RenameDir) = "True" Or _
                    .Text(i, grdCol.CreFile) = "True" Or _
                    .Text(i, grdCol.UpdFile) = "True" Or _
                    .Text(i, grdCol.DelFile) = "True" Or _
                    .Text(i, grdCol.DownLoadFile) = "True" Or _
                    .Text(i, grdCol.ListSub) = "True" Then

                    oAcl = New cNFSFolderAci
                    ' An empty AuthId marks a row added in this dialog; it is sent as 0.
                    oAcl.AuthId = IIf(.Text(i, grdCol.AuthId) = "", 0, .Text(i, grdCol.AuthId))
                    '角色ID,角色名称
                    oAcl.AuthType = CInt(.Text(i, grdCol.AuthType))
                    ' The RoleId and RoleName columns carry the user id and user name on user
                    ' rows, so AuthType decides which fields get them.
                    oAcl.RoleId = IIf(oAcl.AuthType = 0, .Text(i, grdCol.RoleId), 0)
                    oAcl.RoleName = IIf(oAcl.AuthType = 0, .Text(i, grdCol.RoleName), "")

                    '用户ID,用户名称
                    oAcl.UserId = IIf(oAcl.AuthType <> 0, .Text(i, grdCol.RoleId), 0)
                    oAcl.UserName = IIf(oAcl.AuthType <> 0, .Text(i, grdCol.RoleName), "")

                    '部门范围
                    oAcl.DeptIds = .Text(i, grdCol.DeptIds)
                    ' DeptScope is recomputed from the hidden ids column rather than taken from
                    ' the DeptScope cell. For example, ids "5,7" give scope 1 and empty ids give
                    ' scope 0.
                    oAcl.DeptScope = IIf(oAcl.DeptIds <> "", 1, 0)
                    oAcl.DeptNames = IIf(oAcl.DeptScope = 1, .Text(i, grdCol.DeptNames), "")

                    '系统文档权限
                    oAcl.CreDir = IIf(.Text(i, grdCol.CreDir) <> "True", False, True)
                    oAcl.DelDir = IIf(.Text(i, grdCol.DelDir) <> "True", False, True)
                    oAcl.RenameDir = IIf(.Text(i, grdCol.RenameDir) <> "True", False, True)
                    oAcl.CreFile = IIf(.Text(i, grdCol.CreFile) <> "True", False, True)
                    oAcl.UpdFile = IIf(.Text(i, grdCol.UpdFile) <> "True", False, True)
                    oAcl.DelFile = IIf(.Text(i, grdCol.DelFile) <> "True", False, True)
                    oAcl.DownLoadFile = IIf(.Text(i, grdCol.DownLoadFile) <> "True", False, True)
                    oAcl.ListSub = IIf(.Text(i, grdCol.ListSub) <> "True", False, True)

                    m_oFolder.Acl.Add(oAcl)
                End If
            Next i
        End With

        Dim oNfsFolderRepo As NFSFolderRepo
        '给服务器发请求
        oNfsFolderRepo = New NFSFolderRepo
        ' Only a new folder (FolderId 0) takes its name from the text box; an existing folder
        ' keeps its name.
        If m_oFolder.FolderId = 0 Then m_oFolder.FolderName = txtName.Text
        With oNfsFolderRepo
            .Connect(g_newConnState, "", "")
            If Not .SetAcl(m_oFolder) Then
                EchoError(.ErrNumber, .ErrDescription, Me.Text, True, 0)
                Exit Sub
            End If
        End With

        m_bOK = True
        Me.Close()

    End Sub


    Private Function ValidInput() As Boolean
        ' A new folder needs a non-empty name that CheckUnique accepts for this server. Each early
        ' exit leaves the result False.
        If m_oFolder.FolderId = 0 Then
            If txtName.Text = "" Then
                EchoMsg(ResourceControl.LoadResString("R42912"), True)
                txtName.Focus()
                Exit Function
            Else
                Dim oFolder As New NFSFolderRepo
                With oFolder
                    .Connect(g_newConnState, "", "")
                    If Not .CheckUnique(txtName.Text, m_oFolder.ServerId, True) Then
                        EchoMsg(.ErrDescription, True)
                        txtName.Focus()
                        Exit Function
                    End If
                End With
            End If
        End If
        ' The grid must have at least one row, and at least one row must grant some permission;
        ' both cases show the same message.
        If grd.RowCount = 0 Then
            EchoMsg(ResourceControl.LoadResString("R42903"), True)
            cmdAddRole.Focus()
            Exit Function
        End If
        Dim i As Int16
        Dim iCount As Int16
        Dim sRoleIds As String
        Dim sRoleNames As String

        Dim sIDs() As String
        Dim sNames() As String
        Dim j As Int16
        ' sRoleNames collects the names of earlier rows and sRoleIds collects their department
        ' texts, each joined with "|". Further down, sIDs therefore holds names and sNames holds
        ' department texts.
        sRoleNames = "" : sRoleIds = ""
        iCount = 0

        With grd
            For i = 0 To grd.RowCount - 1
                If .Text(i, grdCol.CreDir) = "True" Or _
                    .Text(i, grdCol.DelDir) = "True" Or _
                    .Text(i, grdCol.RenameDir) = "True" Or _
                    .Text(i, grdCol.CreFile) = "True" Or _
                    .Text(i, grdCol.UpdFile) = "True" Or _
                    .Text(i, grdCol.DelFile) = "True" Or _
                    .Text(i, grdCol.DownLoadFile) = "True" Or _
                    .Text(i, grdCol.ListSub) = "True" Then

                    If sRoleNames <> "" Then
                        sIDs = Split(sRoleNames, "|")
                        sNames = Split(sRoleIds, "|")
                        For j = 0 To UBound(sIDs)
                            ' Rows that share a name are allowed only when IsSame finds their
                            ' department lists disjoint. For example, "A,B" against "B,C" shares B
                            ' and is rejected. Two unrestricted rows both become empty strings, so
                            ' they are equal and also rejected. The match is by name, so a role
                            ' row and a user row with the same name are compared too.
                            If sIDs(j) = grd.Text(i, grdCol.RoleName) And _
                                Not IsSame(sNames(j), grd.Text(i, grdCol.DeptNames)) Then
                                EchoMsg(ResourceControl.LoadResString("R52993"), True)
                                cmdAddRole.Focus()
                                Exit Function
                            End If
                        Next j

                        sRoleNames = sRoleNames & "|" & grd.Text(i, grdCol.RoleName)
                        sRoleIds = sRoleIds & "|" & grd.Text(i, grdCol.DeptNames)
                    Else
                        sRoleNames = grd.Text(i, grdCol.RoleName)
                        sRoleIds = grd.Text(i, grdCol.DeptNames)

                    End If

                    iCount = iCount + 1
                End If
            Next i
        End With
        If iCount = 0 Then
            EchoMsg(ResourceControl.LoadResString("R42903"), True)
            cmdAddRole.Focus()
            Exit Function
        End If
        ValidInput = True
    End Function

    ''' <summary>
    ''' Returns True only when the two comma lists differ and share no item. For "A" vs "C" it
    ''' returns True. For "A,B" vs "B" it returns False, and for equal texts it returns False.
    ''' </summary>
    Private Function IsSame(ByVal sDept1 As String, ByVal sDept2 As String) As Boolean

        Dim sList1() As String
        Dim sList2() As String

        Dim i As Int16
        Dim j As Int16

        If sDept1 = m_sNone Then sDept1 = ""
        If sDept2 = m_sNone Then sDept2 = ""

        If sDept1 = sDept2 Then
            IsSame = False
        Else
            sList1 = Split(sDept1, ",")
            ' Splitting an empty string gives one empty item. "" vs "A" therefore finds no match
            ' and returns True, so an unrestricted row and a restricted row may share a name.
            sList2 = Split(sDept2, ",")
            For i = 0 To UBound(sList1)
                For j = 0 To UBound(sList2)
                    If sList1(i) = sList2(j) Then
                        IsSame = False
                        Exit Function
                    End If
                Next j
            Next i

            IsSame = True
        End If
    End Function

    Private Sub frmNFS_FolderAuth_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        txtName.Text = m_oFolder.FolderName
        ' The name can be edited only while the folder is new (FolderId 0).
        txtName.Enabled = m_oFolder.FolderId = 0

        ' Each label has a built-in default used when the resource is missing.
        m_sByRole = ResourceControl.LoadResString("R52990", "按角色")
        m_sByUser = ResourceControl.LoadResString("R52991", "按用户")
        m_sNone = ResourceControl.LoadResString("R52977", "不限")

        ' InitGrd must come before rows are filled, because it clears the columns and resets
        ' RowCount to 0.
        InitGrd()


        grd.RowCount = m_oFolder.Acl.Count
        Dim oAci As cNFSFolderAci
        For i As Integer = 0 To grd.RowCount - 1
            oAci = m_oFolder.Acl(i)
            ' SetAciToGrd_ takes 1-based rows, hence i + 1.
            Call SetAciToGrd_(i + 1, oAci)
        Next

        grd.AutoResizeColumns()
        Call DelState()
    End Sub


    ''' <summary>
    ''' r is 1-based. SetRow receives values in grdCol order: the All value is True only when all
    ''' eight permissions are True, and the hidden id column receives RoleId or UserId depending on
    ''' AuthType.
    ''' </summary>
    Private Sub SetAciToGrd_(ByVal r As Integer, ByVal aci As cNFSFolderAci)
        With grd
            .SetRow(r - 1, IIf(aci.AuthType = 0, m_sByRole, m_sByUser), _
                    IIf(aci.AuthType = 0, aci.RoleName, aci.UserName), aci.DeptScope, _
                    aci.DeptIds, IIf(aci.DeptNames = "", m_sNone, aci.DeptNames), _
                    aci.CreDir And aci.DelDir And aci.RenameDir And _
                    aci.CreFile And aci.UpdFile And aci.DelFile And _
                    aci.DownLoadFile And aci.ListSub, _
                    aci.CreDir, aci.DelDir, aci.RenameDir, aci.CreFile, _
                    aci.UpdFile, aci.DelFile, aci.DownLoadFile, aci.ListSub, _
                    aci.AuthId, IIf(aci.AuthType = 0, aci.RoleId, aci.UserId), aci.AuthType)
        End With
        ' Department scope applies only to role rows, so the cell is read-only for user rows.
        ' grd_popup also ignores user rows.
        grd.CellReadonly(r - 1, grdCol.DeptNames) = aci.AuthType = 1
    End Sub

    Private Sub InitGrd()
        With grd
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R52989", "类别"), 50, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R25831", "角色名称"), 80, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

            ' Zero-width columns hold the row data that cmdOk and AddItem read back (deptScope,
            ' deptIds, authId, roleId, authType).
            Call .AddCol("deptScope", 0, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol("deptIds", 0, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R25832", "部门范围"), 80, 4, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

            Call .AddCol(ResourceControl.LoadResString("R42913"), 60, 2, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, False, False, "", DataGridViewImageCellLayout.Normal)

            Call .AddCol(ResourceControl.LoadResString("R42904"), 80, 2, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, False, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol(ResourceControl.LoadResString("R42905"), 80, 2, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, False, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol(ResourceControl.LoadResString("R42906"), 80, 2, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, False, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol(ResourceControl.LoadResString("R42907"), 80, 2, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, False, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol(ResourceControl.LoadResString("R42908"), 80, 2, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, False, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol(ResourceControl.LoadResString("R42909"), 80, 2, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, False, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol(ResourceControl.LoadResString("R42910"), 80, 2, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, False, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol(ResourceControl.LoadResString("R42911"), 120, 2, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, False, False, "", DataGridViewImageCellLayout.Normal)

            Call .AddCol("authId", 0, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol("roleId", 0, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol("authType", 0, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

            .RowCount = 0
        End With
    End Sub

    ''' <summary>
    ''' The public entry point. It blocks until the dialog closes and returns whether the list was
    ''' saved.
    ''' </summary>
    Public Function SetAuth(ByVal folder As cNFSFolder) As Boolean
        m_oFolder = folder
        Me.ShowDialog()
        SetAuth = m_bOK
    End Function


    Private Sub grd_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellContentClick
        If grd.RowCount = 0 Then Exit Sub
        Dim iRow As Int32
        Dim iCol As Int32
        Dim bAll As String
        iRow = e.RowIndex
        iCol = e.ColumnIndex
        ' Clicking the All checkbox copies its state to all eight permission cells. The edited
        ' value is read because the clicked value is not yet committed. Changing one permission
        ' does not update the All cell.
        If iCol = grd.ColumnIndex(grdCol.All) Then
            ' CStr of a Boolean yields "True" or "False", which are the texts cmdOk and ValidInput
            ' compare against.
            bAll = CStr(grd.EditedFormattedValue(iRow, grdCol.All))
            grd.Text(iRow, grdCol.CreDir) = bAll
            grd.Text(iRow, grdCol.DelDir) = bAll
            grd.Text(iRow, grdCol.RenameDir) = bAll
            grd.Text(iRow, grdCol.CreFile) = bAll
            grd.Text(iRow, grdCol.UpdFile) = bAll
            grd.Text(iRow, grdCol.DelFile) = bAll
            grd.Text(iRow, grdCol.DownLoadFile) = bAll
            grd.Text(iRow, grdCol.ListSub) = bAll
        End If
    End Sub

    Private Sub grd_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grd.popClear
        ' Clearing the department cell resets the row to unrestricted: no ids, the m_sNone label
        ' and scope 0.
        Me.grd.Text(rowIndex, grdCol.DeptIds) = ""
        Me.grd.Text(rowIndex, grdCol.DeptNames) = m_sNone
        Me.grd.Text(rowIndex, grdCol.DeptScope) = 0
    End Sub


    Private Sub grd_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grd.popup
        If grd.Text(e.RowIndex, grdCol.AuthType) = "1" Then Exit Sub
        Dim sDeptNames As String : sDeptNames = ""

        ' The picker returns "ids|names" in one string; part 0 is the id list and part 1 is the
        ' name list. An empty result leaves the row unchanged.
        If SelectDept(grd.Text(e.RowIndex, grdCol.DeptIds), sDeptNames, True, "", False, False, False) Then
            If sDeptNames = "" Then Exit Sub
            Me.grd.Text(e.RowIndex, grdCol.DeptIds) = sDeptNames.Split("|"c)(0)
            Me.grd.Text(e.RowIndex, grdCol.DeptNames) = sDeptNames.Split("|"c)(1)
            Me.grd.Text(e.RowIndex, grdCol.DeptScope) = IIf(grd.Text(e.RowIndex, grdCol.DeptIds) <> "", 1, 0)
        End If

    End Sub



    ''' <summary>
    ''' Enables delete only when the grid has rows and a current row exists. It is called after each
    ''' add, delete and load.
    ''' </summary>
    Private Sub DelState()

        If grd.RowCount = 0 Then
            cmdDelAuth.Enabled = False
            Exit Sub
        End If

        If grd.CurrentRow Is Nothing Then
            cmdDelAuth.Enabled = False
            Exit Sub
        End If

        cmdDelAuth.Enabled = True

    End Sub

End Class
End Namespace
