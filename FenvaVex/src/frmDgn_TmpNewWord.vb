' Creates or edits a Word template record and its access list in one modal dialog. ShowAndReturn
' loads the record through m_oRepo, or builds a new one for the given class. It then fills the
' properties page and the access grid and waits, while the button handlers change m_oTmp or grdAcl
' directly. On OK, btnOk_Click validates the input and copies the controls and grid rows back into
' m_oTmp. It then saves the record, its access list and its designers, and last stores the Word
' file and places its fields. Every handler uses m_oTmp and m_oRepo, so ShowAndReturn must run
' before any of them.
Namespace FenvaVex
''' <summary>
''' A Word template: a new one (rtId "") in class classId, or the properties of rtId (page 0) and who
''' may make documents from it (page 1). Its file is a .docx chosen (or, for a new one, a blank
''' document); the tables and fields its text names as {table.field} are placed on it.
''' </summary>
Friend Class frmDgn_TmpNewWord
    Inherits BaseDialogForm

    Private WithEvents tabs As New TabControl With {.Dock = DockStyle.Fill}
    Private txtName As New TextBox With {.Left = 100, .Top = 12, .Width = 260}
    Private txtNo As New TextBox With {.Left = 100, .Top = 42, .Width = 260}
    Private txtClass As New TextBox With {.Left = 100, .Top = 72, .Width = 220, .ReadOnly = True}
    Private WithEvents btnClass As New Button With {.Left = 325, .Top = 71, .Width = 35, .Text = "..."}
    Private txtMainTmp As New TextBox With {.Left = 100, .Top = 102, .Width = 220, .ReadOnly = True}
    Private WithEvents btnMainTmp As New Button With {.Left = 325, .Top = 101, .Width = 35, .Text = "..."}
    Private txtFile As New TextBox With {.Left = 100, .Top = 132, .Width = 220}
    Private WithEvents btnFile As New Button With {.Left = 325, .Top = 131, .Width = 35, .Text = "..."}
    Private WithEvents grdAcl As New Ocx11.MyGrid With {.Left = 8, .Top = 8, .Width = 280, .Height = 190}
    Private WithEvents btnAddRole As New Button With {.Left = 295, .Top = 8, .Width = 75, .Text = "添加角色"}
    Private WithEvents btnAddUser As New Button With {.Left = 295, .Top = 40, .Width = 75, .Text = "添加用户"}
    Private WithEvents btnDel As New Button With {.Left = 295, .Top = 72, .Width = 75, .Text = "删除"}
    Private WithEvents btnOk As New Button With {.Text = "确定", .Dock = DockStyle.Right}
    Private WithEvents btnCancel As New Button With {.Text = "取消", .Dock = DockStyle.Right}

    ''' <summary>
    ''' The record being edited. ShowAndReturn builds or loads it, and only btnOk_Click writes the
    ''' controls back into it.
    ''' </summary>
    Private m_oTmp As ESTmpWord
    ''' <summary>
    ''' One repository, connected in ShowAndReturn, serves the load, the uniqueness check and every
    ''' save.
    ''' </summary>
    Private m_oRepo As New ESTmpWordRepo

    Public Sub New()
        ' The order the pages are added sets the indices that ShowAndReturn's tabIndex selects: 0
        ' is properties and 1 is access.
        Dim pProp As New TabPage(ResourceControl.LoadResString("R21001", "属性"))
        Dim pAcl As New TabPage(ResourceControl.LoadResString("R21002", "权限"))
        Dim caps() As String = {"名称", "编号", "分类", "数据模板", "Word文件"}
        ' Captions are stacked 30 pixels apart from y 15, so each one sits beside its text box at
        ' 12, 42, 72, 102 or 132.
        For i As Integer = 0 To caps.Length - 1
            pProp.Controls.Add(New Label With {.Left = 12, .Top = 15 + i * 30, .Width = 85, .Text = caps(i)})
        Next
        pProp.Controls.AddRange(New Control() {txtName, txtNo, txtClass, btnClass, txtMainTmp, btnMainTmp, txtFile, btnFile})
        pAcl.Controls.AddRange(New Control() {grdAcl, btnAddRole, btnAddUser, btnDel})
        tabs.TabPages.Add(pProp)
        tabs.TabPages.Add(pAcl)
        Dim pnl As New Panel With {.Dock = DockStyle.Bottom, .Height = 32}
        pnl.Controls.Add(btnOk)
        pnl.Controls.Add(btnCancel)
        Controls.Add(tabs)
        Controls.Add(pnl)
        Size = New Size(400, 300)
        Text = "Word模板"
    End Sub

    ''' <summary>OK when saved; folder is the folder of the file chosen.</summary>
    Public Overloads Function ShowAndReturn(ByVal rtId As String, ByRef folder As String, ByVal classId As Integer, Optional ByVal tabIndex As Integer = 0) As DialogResult
        m_oRepo.Connect(g_newConnState, "", "")
        ' An empty rtId means a new template: nothing is read, and only the class is preset.
        If rtId = "" Then
            m_oTmp = New ESTmpWord With {.ClassId = classId}
            Dim cls As ESTmpClasss = SimpleQry.GetTmpClasses()
            ' Class 0, or an id missing from the class list, leaves the class name empty.
            If classId <> 0 AndAlso cls.ItemById(classId) IsNot Nothing Then m_oTmp.ClassFullName = cls.ItemById(classId).FullName
        Else
            ' A failed load shows the repository's error and returns Cancel without opening the
            ' dialog.
            m_oTmp = m_oRepo.GetOne(rtId, CESEnum_KeyName.esByRt, False, "", True, False)
            If m_oTmp Is Nothing Then
                ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
                Return DialogResult.Cancel
            End If
            ' The main template's rtId is kept in the Tag, and that is what btnOk_Click saves; the
            ' text box shows only its name.
            txtMainTmp.Tag = m_oTmp.MainRtId
            If m_oTmp.MainRtId <> "" Then
                Dim tr As New cTmpRepo
                tr.Connect(g_newConnState, "", "")
                ' Only the name is looked up. If the main template cannot be read, the box stays
                ' empty while the Tag keeps the id.
                Dim main As cTmp = tr.GetOne(m_oTmp.MainRtId, CESEnum_KeyName.esByRt, False)
                If main IsNot Nothing Then txtMainTmp.Text = main.Name
            End If
        End If
        txtName.Text = m_oTmp.RtName
        txtNo.Text = m_oTmp.WordNo
        txtClass.Text = m_oTmp.ClassFullName
        ' The grid's Text columns count from 1: column 1 is the name, 2 the kind (0 role, 1 user)
        ' and 3 the id. The last two are kept at width 0.
        grdAcl.ClearCols()
        grdAcl.AddCol(ResourceControl.LoadResString("R21635", "名称"), 260)
        grdAcl.AddCol("", 0)
        grdAcl.AddCol("", 0)
        For Each a As cBOAci In m_oTmp.Acl
            ' AuthBy 1 marks a user entry and anything else a role, so the id is taken from UserId
            ' or RoleId accordingly.
            AddAci(a.Name, a.AuthBy, IIf(a.AuthBy = 1, a.UserId, a.RoleId))
        Next
        tabs.SelectedIndex = tabIndex
        ShowAndReturn = ShowDialog()
        ' folder keeps the caller's value on Cancel or when no file was typed or picked. That
        ' includes a new template saved with a generated blank document.
        If ShowAndReturn = DialogResult.OK AndAlso txtFile.Text <> "" Then folder = IO.Path.GetDirectoryName(txtFile.Text)
    End Function

    ''' <summary>
    ''' Adds a row unless one with the same kind and id already exists. Both are compared as
    ''' strings, so role 5 and user 5 stay separate rows.
    ''' </summary>
    Private Sub AddAci(ByVal name As String, ByVal authBy As Integer, ByVal id As Integer)
        For i As Integer = 0 To grdAcl.RowCount - 1
            If grdAcl.Text(i, 2) = CStr(authBy) AndAlso grdAcl.Text(i, 3) = CStr(id) Then Exit Sub
        Next
        ' The grid grows by one row, and the new last row is filled.
        grdAcl.RowCount = grdAcl.RowCount + 1
        grdAcl.Text(grdAcl.RowCount - 1, 1) = name
        grdAcl.Text(grdAcl.RowCount - 1, 2) = CStr(authBy)
        grdAcl.Text(grdAcl.RowCount - 1, 3) = CStr(id)
    End Sub

    Private Sub btnClass_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClass.Click
        Dim id As Integer = m_oTmp.ClassId, full As String = "", name As String = ""
        ' id is passed in holding the current class, and the class changes only when the selector
        ' returns True.
        If SelectTmpClass(id, full, name, False, False, "") Then
            m_oTmp.ClassId = id
            txtClass.Text = full
        End If
    End Sub

    Private Sub btnMainTmp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMainTmp.Click
        Dim objId As Integer, name As String = ""
        ' Only template objects are offered; Cancel leaves the main template unchanged.
        If New FrmPub_SelTmp().ShowAndReturn(objId, name, CStr(CInt(CESEnum_objType.TmPlate))) <> DialogResult.OK Then Exit Sub
        ' The selector returns an object id, which is turned into an rtId here because the record
        ' stores rtIds.
        txtMainTmp.Tag = g_oEMnew.GetRtId(objId, CESEnum_objType.TmPlate)
        txtMainTmp.Text = name
    End Sub

    Private Sub btnFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFile.Click
        ' An empty result leaves the path already in the box.
        Dim f As String = SelectFileDlg("docx")
        If f <> "" Then txtFile.Text = f
    End Sub

    Private Sub btnAddRole_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddRole.Click
        Dim ids As String = "", names As String = ""
        ' Ids and names come back as parallel comma lists. Each pair becomes a row of kind 0, and
        ' AddAci skips duplicates.
        If Not PubSelectFunc.SelectRole(ids, names) OrElse ids = "" Then Exit Sub
        Dim n() As String = Split(names, ",")
        Dim a() As String = Split(ids, ",")
        For i As Integer = 0 To UBound(a)
            AddAci(n(i), 0, CInt(a(i)))
        Next
    End Sub

    Private Sub btnAddUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddUser.Click
        Dim ids As String = "", names As String = ""
        ' Same as for roles, but each row is of kind 1.
        If Not PubSelectFunc.SelectUsers(ids, names) OrElse ids = "" Then Exit Sub
        Dim n() As String = Split(names, ",")
        Dim a() As String = Split(ids, ",")
        For i As Integer = 0 To UBound(a)
            AddAci(n(i), 1, CInt(a(i)))
        Next
    End Sub

    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDel.Click
        ' Nothing happens when no row is current.
        If grdAcl.CurrentRowIndex >= 0 Then grdAcl.Rows.RemoveAt(grdAcl.CurrentRowIndex)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Dim name As String = Trim(txtName.Text)
        If name = "" Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R21648", "名称不能为空。"), True)
            tabs.SelectedIndex = 0
            txtName.Focus()
            Exit Sub
        End If
        Dim noUnique As Boolean, nameUnique As Boolean
        m_oRepo.isUnique(name, Trim(txtNo.Text), noUnique, nameUnique, m_oTmp.RtId)
        ' An empty number is never reported as taken. When the name is taken, the message names
        ' the name even if the number is taken too, because nameUnique False selects it.
        If Not nameUnique OrElse (Trim(txtNo.Text) <> "" AndAlso Not noUnique) Then
            ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R28239", "@ 已经被其他Word模板用过了"), IIf(nameUnique, Trim(txtNo.Text), name)), True)
            Exit Sub
        End If
        Dim file As String = Trim(txtFile.Text)
        ' A typed path must exist; an empty path passes this check.
        If file <> "" AndAlso Not IO.File.Exists(file) Then
            ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R61009", "文件 @ 不存在"), file), True)
            Exit Sub
        End If
        ' A template still at ObjId 0 with no file gets a new blank .docx in the temp folder,
        ' named by a 32-hex-digit GUID ("N" format). An existing template with no file chosen
        ' keeps its stored file.
        If file = "" AndAlso m_oTmp.ObjId = 0 Then
            file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".docx")
            CesControl.NewBlankDocx(file)
        End If
        m_oTmp.RtName = name
        m_oTmp.WordNo = Trim(txtNo.Text)
        ' An unset Tag, as for a new template with no main template picked, is saved as an empty
        ' rtId.
        m_oTmp.MainRtId = CStr(If(txtMainTmp.Tag, ""))
        ' The access list is rebuilt from the grid, so rows deleted there are dropped.
        m_oTmp.Acl.Clear()
        For i As Integer = 0 To grdAcl.RowCount - 1
            Dim a As New cBOAci
            ' A "1" in column 2 means a user and anything else a role; only the id is set on each
            ' new entry.
            If grdAcl.Text(i, 2) = "1" Then a.UserId = CInt(grdAcl.Text(i, 3)) Else a.RoleId = CInt(grdAcl.Text(i, 3))
            m_oTmp.Acl.Add(a)
        Next
        ' For a template still at ObjId 0, the logged-in user is added as a designer.
        If m_oTmp.ObjId = 0 Then m_oTmp.DesignAcl.Add(New cBODesignAci With {.DesignerId = goUser.Id, .DesignerName = goUser.Name})
        ' AndAlso stops at the first failure. The access list and designers are written only after
        ' the record saves, and the file only after all three succeed.
        Dim ok As Boolean = m_oRepo.Save(m_oTmp) AndAlso m_oRepo.SetAcl(m_oTmp) AndAlso m_oRepo.SetDesigners(m_oTmp)
        ' PlaceWordFields runs only if SaveFile succeeds, and both use m_oTmp.RtId as it stands
        ' after Save.
        If ok AndAlso file <> "" Then ok = m_oRepo.SaveFile(m_oTmp.RtId, file, 0) AndAlso CesControl.PlaceWordFields(m_oTmp.RtId, file)
        ' On failure the repository's error is shown and the dialog stays open with its inputs, so
        ' OK can be pressed again.
        If Not ok Then
            ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
            Exit Sub
        End If
        ' Setting DialogResult closes the modal dialog and ends ShowDialog in ShowAndReturn.
        DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
