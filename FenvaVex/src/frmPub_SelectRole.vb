' Lets the user tick roles from the full role list and returns the ticked roles' ids and names.
' ShowAndReturn loads the roles, drops those listed in cantSelIds, remembers the incoming ids and
' shows the dialog. The Load handler then fills the grid in list order and pre-ticks the
' remembered ids. Because grid row i is role i, ticked rows are mapped back to roles by index
' after OK.
Namespace FenvaVex
''' <summary>
''' Chooses roles by check box; cantSelIds (ids) are not offered. Returns ids and names,
''' comma-separated.
''' </summary>
Friend Class frmPub_SelectRole
    Inherits BaseDialogForm

    Private WithEvents grd As New Ocx11.MyGrid
    Private WithEvents cmdOk As New Button
    Private WithEvents cmdCancel As New Button
    ''' <summary>
    ''' Loaded before ShowDialog; the Load handler and the OK mapping both rely on its order
    ''' matching the grid rows.
    ''' </summary>
    Private m_oRoles As ESRoles
    Private m_sIds As String = ""

    Public Sub New()
        MyBase.New()
        Me.Text = "选择角色"
        Me.ClientSize = New Size(420, 420)
        grd.SetBounds(8, 8, 404, 366)
        grd.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        cmdOk.Text = "确定"
        cmdOk.SetBounds(252, 384, 75, 26)
        cmdCancel.Text = "取消"
        cmdCancel.SetBounds(337, 384, 75, 26)
        cmdOk.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        cmdCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Controls.AddRange(New Control() {grd, cmdOk, cmdCancel})
        Me.CancelButton = cmdCancel
    End Sub

    Public Overloads Function ShowAndReturn(ByRef ids As String, ByRef roles As String, Optional ByVal cantSelIds As String = "") As DialogResult
        Dim repo As New ESRoleRepo
        repo.Connect(g_newConnState, "", "")
        m_oRoles = repo.GetList(False, "", False, True)
        ' A failed load throws with the repository's error text instead of showing an empty list.
        If m_oRoles Is Nothing Then Throw New Exception(repo.ErrDescription)
        ' Ids are compared as whole items inside comma-wrapped lists: cantSelIds "3,12" removes
        ' roles 3 and 12 but not 1 or 2.
        m_oRoles.RemoveAll(Function(r) ("," & cantSelIds & ",").Contains("," & r.Id & ","))
        m_sIds = ids
        Dim res As DialogResult = Me.ShowDialog()
        If res = DialogResult.OK Then
            ' The caller's ids and names are replaced only on OK; Cancel leaves both as they were
            ' passed in.
            ids = "" : roles = ""
            For i As Integer = 0 To m_oRoles.Count - 1
                If Not grd.Checked(i) Then Continue For
                AppItemToList(CStr(m_oRoles(i).Id), ids, ",", True)
                AppItemToList(m_oRoles(i).Name, roles, ",", True)
            Next
        End If
        Return res
    End Function

    Private Sub frmPub_SelectRole_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        With grd
            .ClearCols()
            .ChkMultiSelect = True
            ' Width 0 keeps the id column out of view while it still holds the id.
            .AddCol("id", 0)
            .AddCol("角色", 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.None)
            .AddCol("分类全名称", 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.None)
            .AddCol("说明", 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.None)
            .MultiSelect = False
        End With
        For i As Integer = 0 To m_oRoles.Count - 1
            With m_oRoles(i)
                grd.SetRow(i, .Id, .Name, .ClassFullName, .Description)
                ' Uses the same whole-item comparison as cantSelIds: incoming ids "5,7" tick roles
                ' 5 and 7 only.
                grd.Checked(i) = ("," & m_sIds & ",").Contains("," & .Id & ",")
            End With
        Next
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        ' Ending the edit first makes a check box still being edited count with its new value.
        grd.EndEdit()
        ' With no role ticked there is nothing to return: the dialog stays (取消 leaves it).
        If Not Enumerable.Range(0, m_oRoles.Count).Any(Function(i) grd.Checked(i)) Then Exit Sub
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
