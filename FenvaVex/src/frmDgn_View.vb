' Edits one view record. ShowAndReturn loads the record through ESDBViewRepo, or builds a new one
' in the given class for the logged-in user, then fills the boxes and shows the dialog. The table,
' class and field buttons open their own pickers and write their results into m_oView or the
' boxes. Save copies name, tables and remark back and hands the record to the repository. Every
' handler shares m_oView, so ShowAndReturn must run first. Delete sets m_bDeleted and closes with
' Cancel, and the caller reads that through its deleted argument.
Namespace FenvaVex
''' <summary>A view (ES_View): its name, base tables, class and fields (frmDgn_ViewFld); saved as a database view.</summary>
Friend Class frmDgn_View
    Inherits frmAdm_SMForm

    Private ReadOnly txtName As TextBox = AddField(ResourceControl.LoadResString("R37027", "名称"), New TextBox With {.Name = "txtName"})
    Private ReadOnly txtTables As TextBox = AddField("数据表", New TextBox With {.Name = "txtTables"})
    Private WithEvents btnTables As Button = AddField("", New Button With {.Name = "btnTables", .Text = "选择数据表..."}, 26)
    ''' <summary>
    ''' Read-only because the class id lives in m_oView.ClassId. Only btnClass changes it, and it
    ''' writes the class name here.
    ''' </summary>
    Private ReadOnly txtClass As TextBox = AddField("分类", New TextBox With {.Name = "txtClass", .ReadOnly = True})
    Private WithEvents btnClass As Button = AddField("", New Button With {.Name = "btnClass", .Text = "选择分类..."}, 26)
    Private ReadOnly txtRemark As TextBox = AddField("说明", New TextBox With {.Name = "txtRemark"})
    Private WithEvents btnFlds As Button = AddField("", New Button With {.Name = "btnFlds", .Text = "字段..."}, 26)
    Private WithEvents btnDelete As Button = AddField("", New Button With {.Name = "btnDelete", .Text = "删除视图"}, 26)
    ''' <summary>
    ''' Connected once in ShowAndReturn, then reused by Delete and Save for the same view.
    ''' </summary>
    Private ReadOnly m_oRepo As New ESDBViewRepo
    Private m_oView As ESDBView
    Private m_bDeleted As Boolean

    ''' <summary>True when view id (0: a new one in classId) was saved, with its name; deleted: it was deleted (offered when canDelete).</summary>
    Public Overloads Function ShowAndReturn(ByVal id As Integer, ByRef name As String, ByVal canDelete As Boolean, ByVal classId As Integer, ByRef deleted As Boolean) As Boolean
        Me.Text = "视图"
        m_oRepo.Connect(g_newConnState)
        ' An id of 0 means a new view: it takes the caller's class and the current user as
        ' creator, and nothing is read from the database.
        m_oView = If(id = 0, New ESDBView With {.ClassId = classId, .CreUid = g_newConnState.loginInfo.userId}, m_oRepo.GetOne(id))
        ' Only a failed GetOne can leave this Nothing. The repository's error text is then raised
        ' as an exception instead of opening the dialog.
        If m_oView Is Nothing Then Throw New Exception(m_oRepo.ErrDescription)
        txtName.Text = m_oView.Name
        txtTables.Text = m_oView.BaseTables
        txtRemark.Text = m_oView.Remark
        ' The class repository borrows the view repository's dba, so both read over one
        ' connection.
        Dim classes As ESViewClass = New ESViewClassRepo With {.dba = m_oRepo.dba}.GetAll()
        ' The class name is shown only when the class list loaded and holds this id. Otherwise the
        ' box stays empty while ClassId is kept unchanged.
        If classes IsNot Nothing AndAlso classes.ContainsId(m_oView.ClassId) Then txtClass.Text = classes.ItemById(m_oView.ClassId).FullName
        ' Deleting is offered only for a view that already exists.
        btnDelete.Visible = canDelete And id <> 0
        ShowAndReturn = (Me.ShowDialog() = DialogResult.OK)
        ' deleted is always copied back. After a delete the dialog ends with Cancel, so the result
        ' is False and name is left untouched.
        deleted = m_bDeleted
        If ShowAndReturn Then name = m_oView.Name
    End Function

    Private Sub btnTables_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTables.Click
        Dim repo As New ESDBTableRepo
        repo.Connect(g_newConnState)
        Dim tabs As ESDBTables = repo.GetAllForDesigner_Qry(0, False)
        If tabs Is Nothing Then ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, Me.Text) : Exit Sub
        Dim dt As New DataTable
        dt.Columns.Add(ResourceControl.LoadResString("R27231", "数据表"))
        For Each t As ESDBTable In tabs
            dt.Rows.Add(t.Name)
        Next
        ' The picker returns the chosen tables in selected, and the whole box is replaced with
        ' them. A cancelled picker leaves the box as it was.
        Dim selected As String = ""
        If New frmDgn_SelectObject().ShowAndReturn(dt, True, "1", selected) = DialogResult.OK Then txtTables.Text = selected
    End Sub

    Private Sub btnClass_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClass.Click
        Dim classId As Integer = m_oView.ClassId
        Dim className As String = ""
        ' classId starts at the current class and is overwritten only when the picker returns
        ' True.
        If New frmDgn_SelectViewClass().ShowAndReturn(classId, className, "", True) Then
            m_oView.ClassId = classId
            txtClass.Text = className
        End If
    End Sub

    Private Sub btnFlds_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFlds.Click
        ' The tables typed so far go into the view before the field dialog opens, so it works on
        ' them. Name and remark wait until Save.
        m_oView.BaseTables = txtTables.Text.Trim
        Call New frmDgn_ViewFld().ShowAndReturn(m_oView)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If EchoMsg("删除视图 " & m_oView.Name & "？", MessageBoxButtons.YesNo) <> DialogResult.Yes Then Exit Sub
        ' If the delete fails, the error is shown and the dialog stays open with the view
        ' unchanged.
        If Not m_oRepo.Delete(m_oView.Id) Then ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text) : Exit Sub
        m_bDeleted = True
        ' Cancel makes ShowAndReturn return False. m_bDeleted is what tells the caller the view is
        ' gone.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Protected Overrides Function Save() As Boolean
        Dim sErr As String = ""
        If txtName.Text.Trim = "" Then sErr = "请输入名称"
        ' An empty name sets sErr first, and OrElse then skips Valid_ObjName. Otherwise
        ' Valid_ObjName decides and writes its own message into sErr.
        If sErr <> "" OrElse Not Valid_ObjName(txtName.Text.Trim, sErr) Then
            ErrorControl.EchoError(-1, sErr, Me.Text)
            Return False
        End If
        m_oView.Name = txtName.Text.Trim
        m_oView.BaseTables = txtTables.Text.Trim
        m_oView.Remark = txtRemark.Text.Trim
        ' The save is stamped with the login user name. On failure the repository's error is shown
        ' and False keeps the dialog from counting as saved.
        If m_oRepo.Save(m_oView, g_newConnState.loginInfo.userName) Then Return True
        ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
        Return False
    End Function
End Class
End Namespace
