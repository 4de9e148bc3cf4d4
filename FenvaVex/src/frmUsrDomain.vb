' Lets an operator pick Active Directory user accounts and import them as application users.
' ShowAndReturn sets up the two grids, then Populate binds to the domain server with the given
' credentials and searches for user objects. It lists in grdUser each enabled, unlocked account
' whose name is not already an existing login. The operator moves names between grdUser and grdSel
' through MoveListItem, and cmdOk_Click saves each name left in grdSel as a new user. Every lookup
' goes through m_oDE and m_hDeNameIndex, which Populate rebuilds together and which hold only
' until the form closes or the next Populate disposes the results.
Option Strict Off
Option Explicit On

Imports ESCore.CSEnumeratedType
Imports ESCore
Imports System.DirectoryServices
Imports CLDBCommon
Imports ESBusinessRule
Imports ESBase.Sys.Const

Namespace FenvaVex
Friend Class frmUsrDomain
    Inherits BaseDialogForm

    ''' <summary>
    ''' Search results of the latest Populate; grid rows reach their directory entries only through
    ''' positions in this collection.
    ''' </summary>
    Private m_oDE As DirectoryServices.SearchResultCollection
    ''' <summary>
    ''' Maps each account's "name" value to its position in m_oDE. When two results share a name
    ''' only the first position is kept, so both cmdOk_Click and grdUser_SelectionChanged resolve
    ''' that name to the first entry.
    ''' </summary>
    Private m_hDeNameIndex As New Hashtable
    ''' <summary>
    ''' Existing users that Populate compares against to hide accounts that already have a matching
    ''' login.
    ''' </summary>
    Private m_oUsers As New ESUsers

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdChange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChange.Click
        On Error Resume Next
        Call ShowConnectDlg()
    End Sub

    Private Sub ShowConnectDlg()
        Dim strDomainName As String
        Dim strDomainServer As String
        Dim strUserName As String
        Dim strUserPwd As String
        strDomainName = ""
        strDomainServer = ""
        strUserName = ""
        strUserPwd = ""

        ' Only a True result from the connect dialog triggers a refresh; the fields and the search
        ' then use whatever the four strings hold after the call.
        If CMControl.ConnDomain(strDomainName, strDomainServer, strUserName, strUserPwd) Then
            txtDomainName.Text = strDomainName
            txtDomainServer.Text = strDomainServer
            Call Populate(strUserName, strUserPwd)
        End If
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim iCount As Integer
        Dim oDeGate As DirectoryEntry
        Dim oRs As New ESUserRepo, oUser As ESUser
        oRs.Connect(ModUIPubDef.g_newConnState, "", "")
        Dim sLoginName As String = ""
        On Error GoTo L1

        ' An empty selection returns here before any save and leaves the dialog open.
        If grdSel.RowCount = 0 Then
            EchoMsg(ResourceControl.LoadResString("R20511", "请先选择要导入的用户。"))
            Exit Sub
        End If

        ' The bound is fixed when the loop starts. Each successful save removes row 0 and steps
        ' iCount back, so row 0 is always the next one processed; with three selected names, row 0
        ' is saved three times and the loop exits when the grid empties.
        For iCount = 0 To grdSel.RowCount - 1
            ' Row text is the "name" value that Populate indexed, so the lookup finds the matching
            ' search result.
            oDeGate = m_oDE(m_hDeNameIndex(grdSel.Text(0, 1))).GetDirectoryEntry
            oUser = New ESUser
            With oUser
                ' The login prefers sAMAccountName and falls back to name when the entry lacks it;
                ' mail and mobile are copied only when present.
                If oDeGate.Properties.Contains("sAMAccountName") Then
                    .Login = CStr(oDeGate.Properties("sAMAccountName").Value)
                Else
                    .Login = CStr(oDeGate.Properties("name").Value)
                End If
                .Name = CStr(oDeGate.Properties("name").Value)
                .UType = ESCore.CSEnumeratedType.CESEnum_UserType.ESEnum_ActiveDirectoryUser
                .Domain = txtDomainName.Text
                .DispName = .Name
                If oDeGate.Properties.Contains("mail") Then
                    .Email = CStr(oDeGate.Properties("mail").Value)
                End If
                If oDeGate.Properties.Contains("mobile") Then
                    .MobilePhone = CStr(oDeGate.Properties("mobile").Value)
                End If
            End With
            '/ 加入数据库
            If oRs.Save(oUser, False, False, False, Nothing, Nothing, True) Then
                '删除Binding中的与Database中的这一元素
                iCount = iCount - 1
                grdSel.Rows.RemoveAt(0)
                If grdSel.RowCount = 0 Then
                    Exit For
                End If
            Else
                ' A failed save raises the repository's error and jumps to L1. Rows already saved
                ' are gone from grdSel, while the failed row and those after it stay.
                Err.Raise(oRs.ErrNumber, , oRs.ErrDescription)
            End If
            PubFunc.AppItemToList(CStr(oUser.Id), sLoginName, ",", False)
            oUser = Nothing
        Next iCount

        '/----------------------------------------------------------
        If MsgBox(ResourceControl.LoadResString("R20510", "导入域用户完毕，是否继续导入，选择 [是] 继续，选择 [否] 结束。"), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, ResourceControl.LoadResString("R14")) = MsgBoxResult.No Then
            ' Reached only when the operator answers No; Yes leaves the dialog open so more
            ' accounts can be moved and imported.
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        Exit Sub

L1:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    ''' <summary>
    ''' Fills the domain fields, prepares the grids and loads accounts before showing modally.
    ''' InitGrd must run first because Populate writes rows into the columns it adds.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal domainName As String, ByVal domainServer As String, ByVal userName As String, ByVal userPwd As String) As System.Windows.Forms.DialogResult
        txtDomainName.Text = domainName
        txtDomainServer.Text = domainServer

        Call InitGrd()
        Call Populate(userName, userPwd)

        Return ShowDialog()
    End Function

    ''' <summary>
    ''' Gives each grid one read-only column and attaches a search control to it with its result
    ''' display hidden.
    ''' </summary>
    Public Sub InitGrd()
        grdUser.AddCol("", 180, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESEnum_ReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.ESEnum_DefaultType, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
        grdUser.ReadOnly = True
        uo_Search.Grid = grdUser
        uo_Search.HideResult()

        grdSel.AddCol("", 180, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESEnum_ReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.ESEnum_DefaultType, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
        grdSel.ReadOnly = True
        uo_SearchSel.Grid = grdSel
        uo_SearchSel.HideResult()
    End Sub

    Private Sub Populate(ByVal usrName As String, ByVal usrPassword As String)
        Dim i As Integer
        Try
            Dim bIsExist As Boolean
            Dim sLoginName As String
            Dim index As Integer

            ' Both grids are cleared even when no server is set, so an empty server leaves nothing
            ' to choose.
            grdUser.RowCount = 0
            grdSel.RowCount = 0
            If txtDomainServer.Text = "" Then Exit Sub

            ' A department administrator who is not a full administrator gets only users from the
            ' departments in their charge. Accounts matching users elsewhere can therefore still
            ' appear as importable.
            If goUser.IsDeptAdmin And Not goUser.IsAdministrator Then
                m_oUsers = SimpleQry.GetUsers("", 0, -1, ModUIPubDef.goUser.ChargeDeptIds, True, "", False, 0)
            Else
                m_oUsers = SimpleQry.GetUsers("", 0, -1, "", False, "", False, 0)
            End If
            m_hDeNameIndex.Clear()

            Dim sLdapPath As String = "LDAP://" & txtDomainServer.Text
            ' The old results are disposed before the new search replaces them. The index was
            ' cleared just above, so the two always describe the same search.
            If m_oDE IsNot Nothing Then m_oDE.Dispose()
            m_oDE = SearchUser_ADHelper(sLdapPath, usrName, usrPassword)

            ' index rises for every result, skipped ones included, so it always equals the
            ' result's position in m_oDE.
            index = -1
            For Each oResult As SearchResult In m_oDE
                index = index + 1

                Dim oDeGate As DirectoryEntry
                oDeGate = oResult.GetDirectoryEntry

                ' Only User schema objects that are neither disabled nor locked go further; the
                ' rest are skipped and never enter the index.
                If oDeGate.SchemaClassName.Equals("User", StringComparison.OrdinalIgnoreCase) = False Then
                    '项:User、Computer
                    Continue For
                Else
                    '项:user
                    If Not oDeGate.InvokeGet("AccountDisabled") And Not oDeGate.InvokeGet("IsAccountLocked") Then
                        sLoginName = oDeGate.Properties("name").Value.ToString
                        bIsExist = False
                        ' This is a case-insensitive linear match against every existing login;
                        ' "JSmith" matches an existing "jsmith" and stays hidden.
                        For i = 0 To m_oUsers.Count - 1
                            If sLoginName.Equals(m_oUsers.Item(i).Login, StringComparison.OrdinalIgnoreCase) Then
                                bIsExist = True
                                Exit For
                            End If
                        Next i

                        ' Accounts that already exist are still indexed even though they are not
                        ' listed.
                        If Not m_hDeNameIndex.ContainsKey(sLoginName) Then
                            m_hDeNameIndex.Add(sLoginName, index)
                        End If

                        If bIsExist = False Then
                            grdUser.RowCount = grdUser.RowCount + 1
                            grdUser.SetRow(grdUser.RowCount - 1, sLoginName)
                        End If
                    Else
                        Continue For
                    End If
                End If
            Next
        Catch Exp As Exception
            ' A failure such as a bind with wrong credentials is reported, and the grids stay as
            ' cleared above or partly filled.
            EchoError(Exp, -1, "", 0)
        End Try
    End Sub

    Private Function SearchUser_ADHelper(ByVal domainADsPath As String, ByVal username As String, ByVal password As String) As DirectoryServices.SearchResultCollection
        ' Binds with the given credentials using secure, signed authentication; nothing is
        ' searched until FindAll runs.
        Dim de As DirectoryEntry = New DirectoryEntry(domainADsPath, username, password, AuthenticationTypes.Secure Or AuthenticationTypes.Signing)
        Dim adSearcher As DirectorySearcher = New DirectorySearcher(de)

        ' The search matches person objects of class user across the whole subtree below the bind
        ' path. It returns at most 10000 results, sorted by name so the grid lists accounts
        ' alphabetically.
        adSearcher.Filter = "(&(objectCategory=person)(objectClass=user))" 'find user
        adSearcher.SizeLimit = 10000
        adSearcher.SearchScope = SearchScope.Subtree 'Subtree is recursive search from current object
        adSearcher.Sort = New SortOption("name", SortDirection.Ascending)
        Return adSearcher.FindAll()
    End Function

    ''' <summary>
    ''' Disposes the search results, after which no row can be resolved to a directory entry.
    ''' </summary>
    Private Sub frmUsrDomain_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        m_oUsers = Nothing
        If m_oDE IsNot Nothing Then
            m_oDE.Dispose()
            m_oDE = Nothing
        End If
    End Sub

    Private Sub lstSel_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Me.MoveListItem(grdSel, grdUser, False)
    End Sub

    Private Sub lstUser_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Me.MoveListItem(grdUser, grdSel, False)
    End Sub

    Private Sub cmdAddAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddAll.Click
        Me.MoveListItem(grdUser, grdSel, True)
    End Sub

    Private Sub cmdAddOne_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddOne.Click
        Me.MoveListItem(grdUser, grdSel, False)
    End Sub

    Private Sub cmdDelAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelAll.Click
        Me.MoveListItem(grdSel, grdUser, True)
    End Sub

    Private Sub cmdDelOne_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelOne.Click
        Me.MoveListItem(grdSel, grdUser, False)
    End Sub

    ''' <summary>
    ''' Moves the current row, or with bAll every row, from grd1 to grd2 by appending the text to
    ''' grd2 and then removing it from grd1. An empty source does nothing.
    ''' </summary>
    Private Sub MoveListItem(ByVal grd1 As Ocx11.MyGrid, ByVal grd2 As Ocx11.MyGrid, Optional ByRef bAll As Boolean = False)
        If grd1.RowCount = 0 Then Exit Sub

        Dim iCount As Integer
        '/----------------------------------------------------------
        '/ 移动项
        If Not bAll Then
            grd2.RowCount = grd2.RowCount + 1
            grd2.Text(grd2.RowCount - 1, 1) = grd1.Text(grd1.CurrentRowIndex, 1)
            '／从Source复一份，放入Dest
            Me.DeleteSelected(grd1)
        Else
            '/ 先复制到Dest
            For iCount = 0 To grd1.RowCount - 1
                grd2.RowCount = grd2.RowCount + 1
                grd2.Text(grd2.RowCount - 1, 1) = grd1.Text(iCount, 1)
            Next iCount
            '/ 然后清空Source
            For iCount = grd1.RowCount - 1 To 0 Step -1
                ' Removing from the last row down keeps the remaining indexes valid while rows are
                ' deleted.
                grd1.Rows.RemoveAt(iCount)
            Next
        End If
    End Sub

    Private Sub DeleteSelected(ByVal grd As Ocx11.MyGrid)
        grd.Rows.RemoveAt(grd.CurrentRowIndex)
    End Sub

    Private Sub grdUser_SelectionChanged(sender As Object, e As EventArgs) Handles grdUser.SelectionChanged
        '选择的内容改变
        If grdUser.Text(grdUser.CurrentRowIndex, 1) = "" Then
            Exit Sub
        End If

        ' Shows the highlighted account's details from its stored search result, not from the
        ' database.
        Dim oCUser As DirectoryEntry = Me.m_oDE(Me.m_hDeNameIndex(grdUser.Text(grdUser.CurrentRowIndex, 1))).GetDirectoryEntry
        Me.txtUserName.Text = CStr(oCUser.Properties("sAMAccountName").Value)
        Me.txtFullName.Text = CStr(oCUser.Properties("name").Value)
        Me.txtDescription.Text = CStr(oCUser.Properties("Description").Value)
        Me.txtMail.Text = CStr(oCUser.Properties("mail").Value)
        Me.txtMobile.Text = CStr(oCUser.Properties("mobile").Value)


    End Sub


End Class
End Namespace
