' Lets an administrator query the LDAP server for user entries, review them in grid grd, and save
' checked rows as LDAP-type users, while grid grdU lists existing and newly saved LDAP users.
' cmdGet_Click fetches an XML list through g_oHome.GetUsersFromLDSNew, builds a department
' dropdown from the current user's charged departments, and passes each permitted XML element to
' AddItemToGrid. cmdOk_Click reads the grid columns named by the gh enum, creates or updates each
' checked user through ESUserRepo, and moves saved rows into grdU. m_oDepts and m_arrDepts are
' filled by cmdGet_Click and read by AddItemToGrid, so a query must run before rows are added.
' m_oOus is filled on Load and grows with each new save.
Option Strict Off
Option Explicit On

Imports ESBasic
Imports ESBasic.Constants
Imports CLDBCommon
Imports ESCore
Imports ESMbCore
Imports System.Xml


Namespace FenvaVex
Partial Friend Class frmAdm_ImportLDUsers
    Inherits BaseDialogForm

    ''' <summary>
    ''' Replaced on every cmdGet_Click with all system departments; AddItemToGrid reads its "_root"
    ''' entry as the fallback department.
    ''' </summary>
    Private m_oDepts As New ESDepts
    ''' <summary>
    ''' Maps a charged department's full name, with "-" turned into "/", to its Id; for example
    ''' "HQ-Sales" becomes key "HQ/Sales". AddItemToGrid matches an entry's ou or department value
    ''' exactly against these keys.
    ''' </summary>
    Private m_arrDepts As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' LDAP users known to this dialog: loaded on Load and grown by cmdOk_Click. GetUser searches
    ''' it by login to tell a new import from an update.
    ''' </summary>
    Private m_oOus As New ESUsers
    ''' <summary>
    ''' Set when at least one user was saved in this session.
    ''' </summary>
    Private m_bSaved As Boolean = False

    '导入LDAP用户界面

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        ' frmAdm_ImportLDUsers_FormClosing may still turn this into OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '获取并显示LD的相应条目
    Private Sub cmdGet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGet.Click
        Dim l_arrItems As ArrayList
        Dim l_sDept() As String
        Dim lngCount As Integer
        Dim lngCountIn As Integer
        '---
        Dim objItems As XmlDocument
        Dim nodeUsers As XmlElement
        Dim nodeUser As XmlElement
        Dim sDeptAttr As String
        Dim l_sUsers As String = ""
        Dim l_sOUs As String = ""
        Dim l_sLDAPDn As String

        ' Any runtime error jumps to ErrHand, which reports it and resumes at L0 to leave the
        ' handler.
        On Error GoTo ErrHand


        ' Clears old results so that repeated queries don't append to them.
        If grd.RowCount > 0 Then
            grd.RowCount = 0
        End If

        '先获取用户目录
        Dim l_sVal As String

        ' l_sUsers was just set to "", so this branch always runs and the server is queried on
        ' each click.
        If String.IsNullOrEmpty(l_sUsers) Then

            '增加过滤条件的处理
            l_sVal = ""
            ' l_sVal is checked after the call as a status. "1" raises an error that ErrHand
            ' reports; any other non-empty text is shown and the handler exits.
            l_sUsers = g_oHome.GetUsersFromLDSNew(l_sVal, txtFilter.Text)
            If Not String.IsNullOrEmpty(l_sVal) Then
                If l_sVal = "1" Then
                    Err.Raise(-2147199290, Nothing, LoadResString("R22214", "无法连接到LDAP服务器。"))
                Else
                    EchoError(-1, l_sVal, "", True, 0)
                    Exit Sub
                End If
            End If

            If String.IsNullOrEmpty(l_sUsers) Then
                lblMess.Text = LoadResString("R22217", "没有查出任何条目。")
                Exit Sub
            End If
        End If


        '获取系统中所有部门
        m_oDepts = SimpleQry.GetDepts("", -1)

        '获取所有用户的有权限管理的部门
        sDeptAttr = ""

        ' ChargeDeptIds is a comma list of Ids. Each Id is compared as text against every
        ' department Id, so an Id not in m_oDepts adds nothing.
        l_sDept = goUser.ChargeDeptIds.Split(",")
        l_arrItems = New ArrayList
        m_arrDepts.Clear()
        For lngCount = 0 To l_sDept.Length - 1
            '过滤超级项
            If l_sDept(lngCount) = 1 Then Continue For
            For lngCountIn = 0 To m_oDepts.Count - 1
                Dim l_lngDeptID As Integer
                l_lngDeptID = m_oDepts.Item(lngCountIn).Id
                If l_lngDeptID.ToString = l_sDept(lngCount) Then
                    ' The ContainsKey check keeps a department listed twice in ChargeDeptIds from
                    ' being added again, which Dictionary.Add would reject with an exception.
                    If m_arrDepts.ContainsKey(m_oDepts(lngCountIn).FullName.Replace("-", "/")) = False Then
                        ' sDeptAttr collects the raw full names, comma-separated, for the
                        ' visibility filter below.
                        PubFunc.AppItemToList(m_oDepts.Item(lngCountIn).FullName, sDeptAttr, ",", False)
                        ' Each dropdown item's text is the "/" form of the name, and its value is
                        ' the Id as text.
                        l_arrItems.Add(New Ocx11.CboItem(m_oDepts.Item(lngCountIn).FullName.Replace("-", "/"), m_oDepts.Item(lngCountIn).Id.ToString))
                        m_arrDepts.Add(m_oDepts.Item(lngCountIn).FullName.Replace("-", "/"), CInt(m_oDepts.Item(lngCountIn).Id.ToString))
                    End If
                End If
            Next
        Next
        ' The Dept column's dropdown therefore lists only the charged departments.
        grd.SetDropDown(gh.OU, l_arrItems)


        '显示所有用户信息
        l_sLDAPDn = l_sUsers.Substring(0, 2)
        ' Converted to the "/" form used by the dictionary keys, so LDAP ou values can match.
        sDeptAttr = sDeptAttr.Replace("-", "/")

        objItems = New XmlDocument
        ' LoadXml throws on malformed text, which lands in ErrHand.
        objItems.LoadXml(l_sUsers)
        nodeUsers = objItems.DocumentElement

        For lngCount = 0 To nodeUsers.ChildNodes.Count - 1
            nodeUser = nodeUsers.ChildNodes(lngCount)
            l_sOUs = GetAttr_RenamedNew(nodeUser, "ou,department")
            ' Department administrators see only entries whose ou or department is found in
            ' sDeptAttr. Administrators see every entry, and other users see none.
            If (goUser.IsDeptAdmin AndAlso PubFunc.ItemExists(l_sOUs, sDeptAttr, ",")) OrElse goUser.IsAdministrator Then
                AddItemToGrid(nodeUser)
            End If
        Next


L0:
        Exit Sub
ErrHand:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0

    End Sub

    ''' <summary>
    ''' Adds one grid row from an LDAP XML element; it relies on m_oDepts and m_arrDepts having been
    ''' filled by cmdGet_Click.
    ''' </summary>
    Private Sub AddItemToGrid(ByVal item As System.Xml.XmlElement)
        Dim sDN As String = item.GetAttribute("DN")
        Dim strPW As String
        Dim sDID As String
        Dim sUAC As String

        ' Elements without a DN, or with "-" as the DN, are skipped.
        If sDN = "" Then Exit Sub
        If sDN = "-" Then Exit Sub
        With grd
            '获取属性值,以dn，cn，uid，ou，email，tele的顺序列出
            Dim l_sLDAPName As String = ""
            Dim l_sLDAPPW As String = ""
            Dim l_sLDAPEMail As String = ""
            Dim l_sLDAPDept As String = ""
            Dim l_sLDAPTele As String = ""
            sDID = ""

            l_sLDAPName = GetAttr_RenamedNew(item, "name,displayname,cn")
            ' LDUidFirst picks which account attribute wins when several exist. The result becomes
            ' the account in column 3, which cmdOk_Click uses as the login.
            If g_oHome.LDUidFirst Then
                l_sLDAPPW = GetAttr_RenamedNew(item, "uid,samaccountname,cn")
            Else
                l_sLDAPPW = GetAttr_RenamedNew(item, "samaccountname,cn,uid")

            End If


            l_sLDAPDept = GetAttr_RenamedNew(item, "ou,department")
            l_sLDAPEMail = GetAttr_RenamedNew(item, "mail")
            l_sLDAPTele = GetAttr_RenamedNew(item, "telephonenumber,mobile")
            strPW = GetAttr_RenamedNew(item, "userpassword")
            ' An empty or unrecognised department falls back to the m_oDepts entry "_root", so
            ' every row gets a department Id.
            If String.IsNullOrEmpty(l_sLDAPDept) OrElse Not m_arrDepts.ContainsKey(l_sLDAPDept) Then
                l_sLDAPDept = m_oDepts("_root").Name
                sDID = m_oDepts("_root").Id
            Else
                sDID = m_arrDepts(l_sLDAPDept)
            End If

            sUAC = GetAttr_RenamedNew(item, "useraccountcontrol")
            ' Only these listed useraccountcontrol values, or no value, display as normal (正常);
            ' every other value displays as disabled (停用).
            If sUAC = "66048" OrElse sUAC = "512" OrElse sUAC = "544" OrElse sUAC = "" Then
                sUAC = "正常"
            Else
                sUAC = "停用"
            End If

            '添加到结果编辑框
            If Not String.IsNullOrEmpty(l_sLDAPName) AndAlso Not String.IsNullOrEmpty(l_sLDAPPW) Then
                grd.RowCount = grd.RowCount + 1
                ' sDID is written both to the dept dropdown column and to the hidden DeptId column
                ' 7; the password goes to hidden column 8.
                .SetRow(grd.RowCount - 1, sDN, l_sLDAPName, l_sLDAPPW, sDID, l_sLDAPEMail, l_sLDAPTele, sDID, strPW, sUAC)
            End If

        End With

    End Sub

    ''' <summary>
    ''' Returns the text before the first "&lt;" of vals, or "" if there is none. For example,
    ''' "cn=a&lt;cn&gt;a" gives "cn=a" because SearchFlag returns 5.
    ''' </summary>
    Private Shared Function GetDN(ByVal vals As String) As String
        Dim Start As Short
        Dim s As String
        Dim e As String
        e = vals
        s = "<"
        Start = SearchFlag(e, s)
        If Start = 0 Then
            GetDN = ""
        Else
            GetDN = Mid(vals, 1, Start - 1)
        End If
    End Function

    ''' <summary>
    ''' Looks for flag in s, checking whether a backslash comes before it. It returns 0 when flag is
    ''' absent; when the first occurrence isn't preceded by "\", it returns that occurrence's
    ''' 1-based position.
    ''' </summary>
    Private Shared Function SearchFlag(ByVal s As String, ByRef flag As String) As Short
        Dim Count As Integer
        Dim Start As Integer
        Dim lngLen As Integer
        Dim strCh As String

        ' On error the message is shown and the function returns its default 0, which callers read
        ' as not found.
        On Error GoTo ErrHand


        lngLen = Len(s)
        Start = 0
        Count = 0

        While Count < lngLen

            Start = InStr(Count + 1, s, flag, CompareMethod.Binary)
            If Start = 0 Then
                Exit While
            End If

            If Start > 1 Then
                strCh = Mid(s, Count + Start - 1, 1)
                If strCh <> "\" Then
                    Exit While
                Else
                    Count = Count + Start
                End If
            Else
                Count = Count + Start
            End If
        End While

        If Not Start = 0 Then
            Start = Count + Start
        End If
        SearchFlag = Start
        Exit Function
ErrHand:
        EchoError(Err.Number, Err.Description, "search flag", True, 0)
    End Function

    ''' <summary>
    ''' Text form of the attribute lookup. It tries each comma-separated name as a "&lt;name&gt;"
    ''' marker and returns the text after the first marker found, up to the next "&lt;" or the end,
    ''' minus one trailing line feed. It returns "" when no marker is found.
    ''' </summary>
    Private Shared Function GetAttr_Renamed(ByVal vals As String, ByVal attrs As String) As String
        Dim Start As Integer
        Dim value As String
        Dim arrspc() As String
        Dim Flag As String

        '属性间用,隔开,属性值也可能包含,,
        '因此,先取得相应的属性名,在查找属性名<名>

        arrspc = Split(attrs, ",")

        Dim l_sattr As String = ""
        Dim i As Integer
        For i = 0 To UBound(arrspc)
            l_sattr = arrspc(i)
            Start = SearchFlag(vals, "<" & l_sattr & ">")
            If Start > 0 Then
                Exit For
            End If
        Next

        If Start = 0 Then
            GetAttr_Renamed = ""
        Else
            ' Skips the marker itself: the name plus the two angle brackets.
            Start = Start + Len(l_sattr) + 2
            value = Mid(vals, Start)
            '处理换行.
            Flag = SearchFlag(value, "<")
            If Flag = 0 Then
                GetAttr_Renamed = value
            Else
                GetAttr_Renamed = Mid(value, 1, Flag - 1)

            End If
            If GetAttr_Renamed.EndsWith(vbLf) Then
                GetAttr_Renamed = GetAttr_Renamed.Substring(0, GetAttr_Renamed.Length - 1)
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the first non-empty XML attribute among the comma-separated names, in the given
    ''' order. For example, "ou,department" on an element with department="Sales" and no ou gives
    ''' "Sales". GetAttribute returns "" for a missing attribute, so an absent attribute and an
    ''' empty one are treated alike.
    ''' </summary>
    Private Shared Function GetAttr_RenamedNew(ByVal elem As XmlElement, ByVal attrs As String) As String
        '属性间用,隔开,属性值也可能包含,,
        '因此,先取得相应的属性名,在查找属性名.
        Dim l_sValue As String = ""
        Dim arrspc() As String = Split(attrs, ",")
        Dim i As Integer
        For i = 0 To arrspc.Length - 1
            l_sValue = elem.GetAttribute(arrspc(i))
            If Not String.IsNullOrEmpty(l_sValue) Then
                Return l_sValue
            End If
        Next
        Return ""
    End Function


    '导入用户
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim bImported As Boolean
        Dim lngCount As Integer
        Dim lngCount2 As Integer
        Dim lngLast As Integer
        Dim l_User As New ESUser
        Dim l_oUser As ESUser
        Dim l_oESUsers As ESUserRepo
        Dim l_sError As String = ""
        '-----
        Dim i As Integer

        On Error GoTo ErrHand
        i = 0

        ' lngLast tracks the live row count, because saved rows are removed inside the loop.
        lngLast = grd.RowCount
        l_oESUsers = New ESUserRepo
        l_oESUsers.Connect(g_newConnState, "", "")
        '
        While i < lngLast
            ' i advances only when a row stays, because after RemoveAt the next row moves into
            ' index i.
            If grd.Checked(i) = False Then

                i = i + 1

            ElseIf grd.Checked(i) Then

                ' Column 3 holds the account. A case-insensitive match in m_oOus marks the row as
                ' already listed in grdU (bImported).
                l_User = GetUser(grd.Text(i, 3))
                If IsNothing(l_User) Then
                    l_User = New ESUser
                    ' A new user takes its login and department Id from the grid; the department
                    ' is set here even when chkUpdateDept is off.
                    l_User.Login = grd.Text(i, 3)
                    l_User.DeptId = CInt(grd.Text(i, 7))
                    bImported = False
                Else
                    bImported = True
                End If
                '定位现有用户
                '只对登录名判断
                If l_oESUsers.CheckUnique(l_User, l_sError) = False Then
                    l_oUser = l_oESUsers.GetOne(l_User.Login, CESEnum_UserFilterType.User_Login)
                    If Not IsNothing(l_oUser) Then
                        l_User = l_oUser
                    End If
                End If

                With l_User
                    .UType = CESEnum_UserType.Type_LDAP
                    .LdDn = grd.Text(i, 1)
                    .Name = grd.Text(i, 2)
                    '选中时才更新部门ID
                    If Me.chkUpdateDept.Checked Then
                        .DeptId = CInt(grd.Text(i, 7))
                    End If
                    .Email = grd.Text(i, 5)
                    .MobilePhone = grd.Text(i, 6)

                    ' An empty password cell leaves the user's password as it was.
                    If Not String.IsNullOrEmpty(grd.Text(i, 8)) Then
                        .Pwd = grd.Text(i, 8)
                    End If
                    .DispName = .Name
                End With
                ' On success the row moves from grd to grdU. On failure the repository's error
                ' text is shown and the row stays in place.
                If l_oESUsers.Save(l_User, False, False, False, Nothing, Nothing, True) = True Then
                    m_bSaved = True
                    If bImported = False Then

                        grdU.RowCount = grdU.RowCount + 1
                        ' Copies columns 1 onward to the same indexes in grdU, so both grids need
                        ' the matching column layouts built by InitGrid.
                        For lngCount = 1 To grd.ColumnCount - 1
                            grdU.Text(grdU.RowCount - 1, lngCount) = grd.Text(i, lngCount)
                        Next
                        ' Added so that a later save of the same login in this session updates the
                        ' grdU row instead of adding another.
                        m_oOus.Add(l_User.Name, l_User, 0)
                    Else
                        ' Imported rows are matched by login in column 3.
                        For lngCount2 = 0 To grdU.RowCount - 1
                            If grdU.Text(lngCount2, 3) = l_User.Login Then
                                For lngCount = 1 To grd.ColumnCount - 1
                                    grdU.Text(lngCount2, lngCount) = grd.Text(i, lngCount)
                                Next
                            End If
                        Next
                    End If
                    grd.Rows.RemoveAt(i)
                    lngLast = lngLast - 1
                Else
                    EchoMsg(l_oESUsers.ErrDescription)
                    i = i + 1
                End If
            End If
        End While
        '
L0:
        Exit Sub
ErrHand:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
    End Sub

    ''' <summary>
    ''' Case-insensitive login search in m_oOus. It returns Nothing when the list is missing or
    ''' empty, or when no login matches.
    ''' </summary>
    Private Function GetUser(ByVal userLogin As String) As ESUser
        If m_oOus Is Nothing OrElse m_oOus.Count = 0 Then
            Return Nothing
        End If
        userLogin = userLogin.ToLower()
        For Each tmpOu As ESUser In m_oOus
            If tmpOu.Login.ToLower() = userLogin Then
                Return tmpOu
            End If
        Next
        Return Nothing
    End Function

    Private Sub frmAdm_ImportLDUsers_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A user saved in this session turns the result to OK, even after cmdCancel_Click set
        ' Cancel.
        If m_bSaved Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub frmAdm_ImportLDUsers_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim oUser As ESUser
        Dim l_Users As New ESUsers
        On Error GoTo ErrHand


        ' Without LDAP enabled the query button is disabled, so nothing can be loaded into grd.
        If g_oHome.LDEnable Then
            cboLDS.AddItem(g_oHome.LDHost, "", True)
            cboLDS.SelectedIndex = 0
        Else
            cmdGet.Enabled = False
        End If

        '初始化列
        InitGrid()

        ' Loads the LDAP-type users within the current user's charged departments. The same
        ' collection becomes m_oOus, so GetUser sees them.
        l_Users = SimpleQry.GetUsers("", 0, CESEnum_UserType.Type_LDAP, goUser.ChargeDeptIds, False, "", False, 0)
        m_oOus = l_Users
        '显示已有LDAP用户
        grdU.RowCount = l_Users.Count
        For i As Integer = 0 To grdU.RowCount - 1

            oUser = l_Users(i)

            ' Columns follow the gh order, with the department shown by name.
            grdU.SetRow(i, oUser.LdDn, oUser.Name, oUser.Login, oUser.DeptName, oUser.Email, oUser.MobilePhone)

        Next

L0:
        Exit Sub

ErrHand:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
    End Sub


    Private Sub frmAdm_ImportLDUsers_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Drops the department list when the form closes.
        m_oDepts = Nothing
    End Sub

    ''' <summary>
    ''' Builds the same column layout in both grids so cmdOk_Click can copy cells by index. The two
    ''' zero-width columns hold the department Id and the password, read as gh.DeptId and gh.Pwd. In
    ''' grd the name, account, email, phone and status cells are editable and the department is a
    ''' dropdown list; in grdU only status is editable.
    ''' </summary>
    Private Sub InitGrid()
        With grd
            .ClearCols()
            .AddCol(LoadResString("R22203", "DN"), 200, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditNone, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R22204", "姓名"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditText, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R22205", "帐户"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditText, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R22206", "部门"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditComboList, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R22207", "电子邮件"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditText, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R22208", "电话"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditText, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditNone, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditNone, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R26024", "状态"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditText, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)

            .RowCount = 0
        End With

        '用户列表

        With grdU
            .ClearCols()
            .AddCol(LoadResString("R22203", "DN"), 200, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditNone, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R22204", "姓名"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditNone, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R22205", "帐户"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditNone, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R22206", "部门"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditNone, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R22207", "电子邮件"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditNone, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R22208", "电话"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditNone, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditNone, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditNone, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R26024", "状态"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditText, Ocx11.MyGrid.CESEnum_GridColDataType.ESS_Str, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)

            .RowCount = 0
        End With
    End Sub


    ''' <summary>
    ''' A dropdown change writes the chosen item's data into the hidden DeptId column that
    ''' cmdOk_Click saves. That data is the department Id from the CboItem built in cmdGet_Click.
    ''' </summary>
    Private Sub grd_SelectedIndexChanged(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal itemData As Object, ByVal text As String) Handles grd.SelectedIndexChanged
        grd.Text(rowIndex, gh.DeptId) = itemData
    End Sub

    ''' <summary>
    ''' Grid column indexes for grd; AddItemToGrid and cmdOk_Click use the same positions as literal
    ''' numbers.
    ''' </summary>
    Private Enum gh
        Dn = 1
        Cn = 2
        Uid = 3
        OU = 4
        Mail = 5
        Tele = 6
        DeptId = 7
        Pwd = 8
    End Enum

    ''' <summary>
    ''' Shows help on LDAP filter syntax. It uses resource R22221 when present, with each literal
    ''' "\n" turned into a line break; otherwise it shows built-in Chinese examples.
    ''' </summary>
    Private Sub cmdFilterDesc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFilterDesc.Click
        Dim s As String = LoadResString("R22221")
        If String.IsNullOrEmpty(s) Then
            s &= "查询所有name为张三，sex为男的用户:" & vbNewLine
            s &= "(&(name=张三)(sex=男))" & vbNewLine
            s &= "查询所有age不为28的用户:" & vbNewLine
            s &= "(!(age=28))" & vbNewLine
            s &= "查询所有age为28，并且name不为张三的用户:" & vbNewLine
            s &= "(&(age=28)(!(name=张三)))" & vbNewLine
            s &= "查询所有age为28，或者name为张三的用户:" & vbNewLine
            s &= "(|(age=28)(name=张三))" & vbNewLine
            s &= "查询所有name的姓为张，或者desc包含描述的用户:" & vbNewLine
            s &= "(|(name=张*)(desc=*描述*))" & vbNewLine
            s &= "查询所有email为空的用户:" & vbNewLine
            s &= "(email=)" & vbNewLine
            s &= "查询所有有email的用户:" & vbNewLine
            s &= "(email=*)"
        Else
            s = s.Replace("\n", vbNewLine)
        End If
        EchoMsg(s)
    End Sub

End Class
End Namespace
