' Edits an existing template's properties, access rights and form options in one modal dialog.
' ShowAndReturn loads the template and its access list through m_oRepo. It fills every control
' with m_bLoading set, so the change handlers stay quiet, then shows the dialog. While it is open,
' the handlers adjust the controls, the rights grid and m_oTmp. btnOK_Click validates the name,
' number and password, writes the controls into m_oTmp.Prop and rebuilds the access list from the
' grid rows. It then saves through UpdateProp, SetNo and SaveAcl. The tabs are added in the order
' properties, form, rights, so tabIndex 1 opens the form options and 2 the rights.
Namespace FenvaVex
''' <summary>
''' A template's properties (page 0: name, number, class, kind), rights (page 1: roles, users and
''' everyone, with their departments; the designers) and form options (page 2: protection, pasting,
''' saving, the record title, the lock condition). ShowAndReturn is True after a save.
''' </summary>
Partial Class frmDgn_TmpProp
    ''' <summary>
    ''' These are the characters Windows does not allow in a file name, plus the apostrophe.
    ''' txtName_KeyPress drops them as they are typed into the name or the number.
    ''' </summary>
    Private Const cstInvalidChars As String = "\/:*?""<>|'"
    ''' <summary>GrdAuth's columns (1-based).</summary>
    Private Enum AuthCol
        ''' <summary>
        ''' The values follow the order of the AddCol calls and of AddAuthRow's Rows.Add: 1 and 2
        ''' are the hidden role and user ids, 3 the name, 4 the departments, 5 to 10 the six right
        ''' checkboxes, and 11 the hidden department ids.
        ''' </summary>
        RoleId = 1
        UserId
        AuthName
        DeptNames
        C
        U
        D
        R
        Prt
        Export
        DeptIds
    End Enum

    ''' <summary>
    ''' Connected in ShowAndReturn; every load, lookup and save in this form goes through it.
    ''' </summary>
    Private ReadOnly m_oRepo As New cTmpRepo
    Private m_oTmp As cTmp
    ''' <summary>
    ''' True only while ShowTmp fills the controls. OptionChanged and tvDigestitem_NodeCheckChanged
    ''' return at once while it is set.
    ''' </summary>
    Private m_bLoading As Boolean
    ''' <summary>
    ''' The tab control is 430 high, which leaves the bottom of the 480-high client area for OK and
    ''' Cancel at y 442.
    ''' </summary>
    Private ReadOnly tab As New TabControl With {.Dock = DockStyle.Top, .Height = 430}

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Overloads Function ShowAndReturn(ByVal rtId As String, ByRef rtName As String, ByVal tabIndex As Integer) As Boolean
        m_oRepo.Connect(g_newConnState, "", "")
        m_oTmp = m_oRepo.GetOne(rtId, CESEnum_KeyName.esByRt, False)
        ' OrElse skips GetAcl when the template is missing. Either failure shows the error and
        ' returns False without opening the dialog.
        If m_oTmp Is Nothing OrElse Not m_oRepo.GetAcl(m_oTmp, m_oTmp.Name) Then
            ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0)
            Return False
        End If
        ' The flag brackets ShowTmp, so setting the boxes neither swaps paired options, nor opens
        ' the condition editor, nor rewrites the title format.
        m_bLoading = True
        ShowTmp()
        m_bLoading = False
        ' Clamped to the three pages: 5 gives 2 and -1 gives 0.
        tab.SelectedIndex = Math.Max(0, Math.Min(tabIndex, tab.TabCount - 1))
        If Me.ShowDialog() <> DialogResult.OK Then Return False
        ' rtName changes only after a save, and it receives the trimmed name written in
        ' btnOK_Click.
        rtName = m_oTmp.Name
        Return True
    End Function

#Region "layout"
    ''' <summary>
    ''' Each page is appended, so the call order sets its tab index.
    ''' </summary>
    Private Function Page(ByVal text As String) As TabPage
        Dim p As New TabPage(text)
        tab.TabPages.Add(p)
        Return p
    End Function

    Private Function Box(ByVal parent As Control, ByVal text As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As GroupBox
        Dim g As New GroupBox With {.Text = text, .Bounds = New Rectangle(x, y, w, h)}
        parent.Controls.Add(g)
        Return g
    End Function

    ''' <summary>
    ''' Returns the control it was given, typed as T, so the caller can store it in a typed field in
    ''' the same statement. The size is 150 by 22 unless given.
    ''' </summary>
    Private Function Put(Of T As Control)(ByVal parent As Control, ByVal c As T, ByVal text As String, ByVal x As Integer, ByVal y As Integer, Optional ByVal w As Integer = 150, Optional ByVal h As Integer = 22) As T
        c.Text = text
        c.SetBounds(x, y, w, h)
        parent.Controls.Add(c)
        Return c
    End Function

    Private Sub Caption(ByVal parent As Control, ByVal text As String, ByVal x As Integer, ByVal y As Integer)
        ' Placed 3 pixels below y, so the label text lines up with a 22-high box at the same y.
        parent.Controls.Add(New Label With {.Text = text, .Bounds = New Rectangle(x, y + 3, 80, 20)})
    End Sub

    Private Sub InitializeComponent()
        Me.Text = "模板属性"
        Me.ClientSize = New Size(620, 480)
        Dim p0 As TabPage = Page("属性"), p2 As TabPage = Page("表单"), p1 As TabPage = Page("权限")
        Caption(p0, "模板名称", 10, 12) : txtName = Put(p0, New MetroFramework.Controls.MetroTextBox, "", 95, 12, 250)
        Caption(p0, "模板编号", 10, 42) : txtNum = Put(p0, New MetroFramework.Controls.MetroTextBox, "", 95, 42, 250)
        Caption(p0, "分类", 10, 72) : txtSort = Put(p0, New MetroFramework.Controls.MetroTextBox, "", 95, 72, 250)
        txtSort.ReadOnly = True
        btnClass = Put(p0, New MetroFramework.Controls.MetroButton, "...", 350, 72, 30)
        lblCreator = Put(p0, New MetroFramework.Controls.MetroLabel, "", 10, 104, 280)
        lblCrtTime = Put(p0, New MetroFramework.Controls.MetroLabel, "", 300, 104, 280)
        lblLstUpt = Put(p0, New MetroFramework.Controls.MetroLabel, "", 10, 128, 280)
        lblLstUptTime = Put(p0, New MetroFramework.Controls.MetroLabel, "", 300, 128, 280)
        Dim gType As GroupBox = Box(p0, "类型", 10, 156, 290, 120)
        rboForm = Put(gType, New MetroFramework.Controls.MetroRadioButton, "表单", 10, 20, 120)
        rboAccount = Put(gType, New MetroFramework.Controls.MetroRadioButton, "台账", 10, 45, 120)
        rboStaticReport = Put(gType, New MetroFramework.Controls.MetroRadioButton, "静态报表", 10, 70, 120)
        rboDoc = Put(gType, New MetroFramework.Controls.MetroRadioButton, "文档", 10, 95, 120)
        Dim gCycle As GroupBox = Box(p0, "台账周期", 310, 156, 290, 120)
        rboAccountMonth = Put(gCycle, New MetroFramework.Controls.MetroRadioButton, "会计月", 10, 20, 120)
        rboNaturlyMonth = Put(gCycle, New MetroFramework.Controls.MetroRadioButton, "自然月", 10, 45, 120)
        rboVer = Put(gCycle, New MetroFramework.Controls.MetroRadioButton, "按版本", 10, 70, 120)
        cboCycle = Put(gCycle, New Ocx11.MyNoEditCbo, "", 140, 20, 120)
        For Each m As Integer In New Integer() {1, 3, 6, 12}
            cboCycle.AddItem(m, m & " 个月")
        Next
        Dim gCax As GroupBox = Box(p0, "CAD", 10, 284, 590, 50)
        chkAutoCAD = Put(gCax, New MetroFramework.Controls.MetroCheckBox, "AutoCAD", 10, 20, 120)
        chkProE = Put(gCax, New MetroFramework.Controls.MetroCheckBox, "Pro/Engineer", 150, 20, 120)
        chkSolidWork = Put(gCax, New MetroFramework.Controls.MetroCheckBox, "SolidWorks", 290, 20, 120)
        chkCanDownload = Put(p0, New MetroFramework.Controls.MetroCheckBox, "允许下载模板", 10, 344, 160)
        chkWebFillable = Put(p0, New MetroFramework.Controls.MetroCheckBox, "允许网页填报", 180, 344, 160)

        GrdAuth = Put(p1, New Ocx11.MyGrid, "", 10, 10, 480, 380)
        btnAddRole = Put(p1, New MetroFramework.Controls.MetroButton, "添加角色", 500, 10, 100, 26)
        btnAddUser = Put(p1, New MetroFramework.Controls.MetroButton, "添加用户", 500, 42, 100, 26)
        btnDelItem = Put(p1, New MetroFramework.Controls.MetroButton, "删除", 500, 74, 100, 26)
        btnAdvAuth = Put(p1, New MetroFramework.Controls.MetroButton, "部门范围", 500, 106, 100, 26)
        btnCpyAuth = Put(p1, New MetroFramework.Controls.MetroButton, "复制权限", 500, 138, 100, 26)
        btnDsnAuth = Put(p1, New MetroFramework.Controls.MetroButton, "设计者", 500, 170, 100, 26)

        Dim gPro As GroupBox = Box(p2, "保护", 10, 6, 290, 190)
        rboNoPro = Put(gPro, New MetroFramework.Controls.MetroRadioButton, "不保护", 10, 20, 120)
        rboProAll = Put(gPro, New MetroFramework.Controls.MetroRadioButton, "保护全部", 10, 44, 120)
        rboProSome = Put(gPro, New MetroFramework.Controls.MetroRadioButton, "保护非数据项", 140, 44, 140)
        chkProCode = Put(gPro, New MetroFramework.Controls.MetroCheckBox, "保护密码", 10, 70, 100)
        txtProCode = Put(gPro, New MetroFramework.Controls.MetroTextBox, "", 120, 70, 150)
        txtProCode.UseSystemPasswordChar = True
        chkOnProChnCell = Put(gPro, New MetroFramework.Controls.MetroCheckBox, "允许设置单元格格式", 10, 98, 260)
        chkOnProExcelFml = Put(gPro, New MetroFramework.Controls.MetroCheckBox, "锁定Excel公式", 10, 124, 260)
        chkOnProSltCell = Put(gPro, New MetroFramework.Controls.MetroCheckBox, "允许选定锁定单元格", 10, 150, 260)
        Dim gSave As GroupBox = Box(p2, "填报与保存", 310, 6, 290, 190)
        chkFlActpstCtt = Put(gSave, New MetroFramework.Controls.MetroCheckBox, "只粘贴数值", 10, 20, 130)
        chkFlActFbnPst = Put(gSave, New MetroFramework.Controls.MetroCheckBox, "禁止粘贴", 150, 20, 130)
        chkPreSvChkCell = Put(gSave, New MetroFramework.Controls.MetroCheckBox, "保存前检查必填", 10, 46, 260)
        chkPreSvChkDttp = Put(gSave, New MetroFramework.Controls.MetroCheckBox, "保存前检查数据类型", 10, 70, 260)
        chkPreSvSvxls = Put(gSave, New MetroFramework.Controls.MetroCheckBox, "保存前另存本地文件", 10, 94, 260)
        chkSvCpy = Put(gSave, New MetroFramework.Controls.MetroCheckBox, "保存副本", 10, 118, 130)
        chkAftSvAutoClose = Put(gSave, New MetroFramework.Controls.MetroCheckBox, "保存后关闭", 150, 118, 130)
        chkOnSvPopWin = Put(gSave, New MetroFramework.Controls.MetroCheckBox, "保存后弹出提示", 10, 142, 260)
        chkPromptNext = Put(gSave, New MetroFramework.Controls.MetroCheckBox, "保存后提示填下一张", 10, 164, 260)
        Dim gDigest As GroupBox = Box(p2, "记录标题", 10, 200, 590, 150)
        rboDefault = Put(gDigest, New MetroFramework.Controls.MetroRadioButton, "默认", 10, 20, 100)
        rboCustomer = Put(gDigest, New MetroFramework.Controls.MetroRadioButton, "自定义", 120, 20, 100)
        txtFormat = Put(gDigest, New MetroFramework.Controls.MetroTextBox, "", 10, 48, 300)
        tvDigestitem = Put(gDigest, New Ocx11.MyTree, "", 320, 16, 260, 126)
        tvDigestitem.MultiSelect = True
        chkLockExp = Put(p2, New MetroFramework.Controls.MetroCheckBox, "锁定条件", 10, 360, 100)
        btnExp = Put(p2, New MetroFramework.Controls.MetroButton, "条件...", 120, 358, 80, 26)

        Me.Controls.Add(tab)
        btnOK = Put(Me, New MetroFramework.Controls.MetroButton, "确定", 440, 442, 80, 28)
        btnCancel = Put(Me, New MetroFramework.Controls.MetroButton, "取消", 528, 442, 80, 28)
        GrdAuth.AddCol("", 0) : GrdAuth.AddCol("", 0)
        GrdAuth.AddCol("角色/用户", 110, Ocx11.MyGrid.CESEnum_GridColEditStyle.None)
        GrdAuth.AddCol("部门", 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.Pop)
        For Each s As String In New String() {"新建", "修改", "删除", "查看", "打印", "导出"}
            GrdAuth.AddCol(s, 42, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox)
        Next
        GrdAuth.AddCol("", 0)
        GrdAuth.AllowUserToAddRows = False
    End Sub
#End Region

#Region "show and read back"
    Private Sub ShowTmp()
        ' p is the same object as m_oTmp.Prop; it is read here and written back in btnOK_Click.
        Dim p As cTmpProp = m_oTmp.Prop
        txtName.Text = m_oTmp.Name
        txtNum.Text = m_oTmp.RtNo
        txtSort.Text = m_oTmp.ClassFullName
        lblCreator.Text = "创建者: " & m_oTmp.CreUName
        lblCrtTime.Text = "创建时间: " & m_oTmp.CreTime.ToString("yyyy-MM-dd HH:mm")
        lblLstUpt.Text = "最后修改: " & m_oTmp.UpdUName
        ' An UpdTime equal to Nothing, the default DateTime, shows an empty time.
        lblLstUptTime.Text = "修改时间: " & If(m_oTmp.UpdTime = Nothing, "", m_oTmp.UpdTime.ToString("yyyy-MM-dd HH:mm"))
        ' Each code checks one radio button: TmpType 0 is form, 1 account, 2 static report and 3
        ' document. A code outside its range leaves its group with nothing checked.
        rboForm.Checked = p.TmpType = 0 : rboAccount.Checked = p.TmpType = 1
        rboStaticReport.Checked = p.TmpType = 2 : rboDoc.Checked = p.TmpType = 3
        rboAccountMonth.Checked = p.AccountCycle = 0 : rboNaturlyMonth.Checked = p.AccountCycle = 1 : rboVer.Checked = p.AccountCycle = 2
        ' Cycle selects the 1, 3, 6 or 12 month item by its item data.
        cboCycle.ItemData = p.Cycle
        chkAutoCAD.Checked = p.CaxAutoCAD : chkProE.Checked = p.CaxProE : chkSolidWork.Checked = p.CaxSolidWorks
        chkCanDownload.Checked = p.CanDownload : chkWebFillable.Checked = p.WebFillable
        rboNoPro.Checked = p.ProtectScope = 0 : rboProAll.Checked = p.ProtectScope = 1 : rboProSome.Checked = p.ProtectScope = 2
        chkProCode.Checked = p.ProtectByPwd : txtProCode.Text = p.ProtectPwd
        chkOnProChnCell.Checked = p.AllowFormatCells : chkOnProExcelFml.Checked = p.LockFormula : chkOnProSltCell.Checked = p.AllowSelectLocked
        chkFlActpstCtt.Checked = p.PasteVOnly : chkFlActFbnPst.Checked = p.NoPaste
        chkPreSvChkCell.Checked = p.CheckCells : chkPreSvChkDttp.Checked = p.CheckDataType : chkPreSvSvxls.Checked = p.QrySaveLocal
        chkSvCpy.Checked = p.SaveCopy : chkAftSvAutoClose.Checked = p.CloseAfterSave
        chkOnSvPopWin.Checked = p.PopWinOnSave : chkPromptNext.Checked = p.PromptNext
        rboCustomer.Checked = p.DigestCustom : rboDefault.Checked = Not p.DigestCustom
        txtFormat.Text = p.DigestFormat
        chkLockExp.Checked = p.LockExpOn
        ' Runs after txtFormat is filled, because each field's check state is taken from the
        ' format text.
        ShowDigestItems()
        For Each a As cBOAci In m_oTmp.Acl
            ' The loaded entry becomes the row's Tag, which keeps its other fields for ReadAcl.
            AddAuthRow(a.RoleId, a.UserId, a.Name, a)
        Next
        ' Run once here, because OptionChanged was silenced during loading.
        SetEnabled()
    End Sub

    ''' <summary>The fields of the template's tables, checked where the title format names them.</summary>
    Private Sub ShowDigestItems()
        Dim r As New ESRtTableRepo
        r.Connect(g_newConnState, "", "")
        Dim ts As ESRtTables = r.GetAll(m_oTmp.RtId, True)
        ' A failed read leaves the tree empty.
        If ts Is Nothing Then Exit Sub
        For i As Integer = 0 To ts.Count - 1
            Dim t As ESRtTable = ts.Item(i)
            ' Keys are prefixed T for tables and F for fields, so only field nodes change the
            ' format.
            tvDigestitem.AddNode("T" & t.Id, t.Name)
            For j As Integer = 0 To t.Fields.Count - 1
                Dim f As ESRtField = t.Fields.Item(j)
                ' A field is checked when its bracketed name occurs in the format: "[Code]-[Date]"
                ' checks Code and Date. The match is on the name alone, so same-named fields of
                ' two tables share the state.
                tvDigestitem.AddNode("F" & f.Id, f.Name, "T" & t.Id, checked:=txtFormat.Text.Contains("[" & f.Name & "]"))
            Next
        Next
        tvDigestitem.ExpandAll()
    End Sub

    Private Sub AddAuthRow(ByVal roleId As Integer, ByVal userId As Integer, ByVal name As String, Optional ByVal a As cBOAci = Nothing)
        ' A role and user pair is never added twice; role rows carry user 0 and user rows carry
        ' role 0.
        For r As Integer = 0 To GrdAuth.RowCount - 1
            If GrdAuth.Text(r, AuthCol.RoleId) = CStr(roleId) AndAlso GrdAuth.Text(r, AuthCol.UserId) = CStr(userId) Then Exit Sub
        Next
        ' A new entry, when none is given, allows only reading, plus CanWatchWfProc, which the
        ' grid does not show.
        If a Is Nothing Then a = New cBOAci With {.R = True, .CanWatchWfProc = True}
        ' The values go in AuthCol order, and an empty department list shows as 全部部门. Rows.Add
        ' returns the new index, and that row takes the entry as its Tag.
        GrdAuth.Rows(GrdAuth.Rows.Add(roleId, userId, name, If(a.DeptNames = "", "全部部门", a.DeptNames), a.C, a.U, a.D, a.R, a.Prt, a.Export, a.DeptIds)).Tag = a
    End Sub

    Private Function ReadAcl() As cBOAcl
        Dim l As New cBOAcl
        For r As Integer = 0 To GrdAuth.RowCount - 1
            ' the row's rights as loaded (or copied), the grid's columns set over them: the others it does not show stay
            Dim a As cBOAci = CType(GrdAuth.Rows(r).Tag, cBOAci)
            ' Every entry is saved as an object-level right, whatever it was loaded with.
            a.AuthBy = CESEnum_DgnScope.Obj
            a.RoleId = CInt(GrdAuth.Text(r, AuthCol.RoleId)) : a.UserId = CInt(GrdAuth.Text(r, AuthCol.UserId))
            a.DeptIds = GrdAuth.Text(r, AuthCol.DeptIds)
            ' With no department ids, the 全部部门 placeholder is not stored as a name and the scope
            ' becomes all departments. With ids, the scope is the specified departments.
            a.DeptNames = If(a.DeptIds = "", "", GrdAuth.Text(r, AuthCol.DeptNames))
            a.DeptScope = If(a.DeptIds = "", CESEnum_BOAciDeptScope.All, CESEnum_BOAciDeptScope.SpecifiedDept)
            ' The six right columns overwrite the entry's flags. For example, a row with 修改
            ' checked gets U True and, through GrdAuth_CellEndEdit, R True as well.
            a.C = GrdAuth.CheckedCell(r, AuthCol.C) : a.U = GrdAuth.CheckedCell(r, AuthCol.U)
            a.D = GrdAuth.CheckedCell(r, AuthCol.D) : a.R = GrdAuth.CheckedCell(r, AuthCol.R)
            a.Prt = GrdAuth.CheckedCell(r, AuthCol.Prt) : a.Export = GrdAuth.CheckedCell(r, AuthCol.Export)
            l.Add(a)
        Next
        Return l
    End Function

    ''' <summary>The controls that depend on others: the period on an account, the password on
    ''' protection, the title format on a custom title, the condition on locking.</summary>
    Private Sub SetEnabled()
        rboAccountMonth.Enabled = rboAccount.Checked : rboNaturlyMonth.Enabled = rboAccount.Checked
        rboVer.Enabled = rboAccount.Checked : cboCycle.Enabled = rboAccount.Checked
        ' The password box needs protection on and the password checkbox checked. 保护全部 with 保护密码
        ' checked enables it; 不保护 disables both, whatever the check.
        chkProCode.Enabled = Not rboNoPro.Checked : txtProCode.Enabled = chkProCode.Enabled AndAlso chkProCode.Checked
        chkOnProChnCell.Enabled = Not rboNoPro.Checked : chkOnProExcelFml.Enabled = Not rboNoPro.Checked : chkOnProSltCell.Enabled = Not rboNoPro.Checked
        txtFormat.Enabled = rboCustomer.Checked : tvDigestitem.Enabled = rboCustomer.Checked
        btnExp.Enabled = chkLockExp.Checked
    End Sub

    Private Sub OptionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAftSvAutoClose.CheckedChanged, chkCanDownload.CheckedChanged, _
            chkFlActFbnPst.CheckedChanged, chkFlActpstCtt.CheckedChanged, chkLockExp.CheckedChanged, chkOnProChnCell.CheckedChanged, _
            chkOnProExcelFml.CheckedChanged, chkOnProSltCell.CheckedChanged, chkOnSvPopWin.CheckedChanged, chkPreSvChkCell.CheckedChanged, _
            chkPreSvChkDttp.CheckedChanged, chkPreSvSvxls.CheckedChanged, chkProCode.CheckedChanged, chkPromptNext.CheckedChanged, _
            chkSvCpy.CheckedChanged, chkWebFillable.CheckedChanged, rboAccount.CheckedChanged, rboCustomer.CheckedChanged, _
            rboDefault.CheckedChanged, rboForm.CheckedChanged, rboNoPro.CheckedChanged, rboProAll.CheckedChanged, _
            rboProSome.CheckedChanged, rboStaticReport.CheckedChanged
        ' Changes made while loading are ignored.
        If m_bLoading Then Exit Sub
        ' pasting only values and no pasting at all exclude each other, as closing after a save and a prompt after it
        If sender Is chkFlActpstCtt AndAlso chkFlActpstCtt.Checked Then chkFlActFbnPst.Checked = False
        If sender Is chkFlActFbnPst AndAlso chkFlActFbnPst.Checked Then chkFlActpstCtt.Checked = False
        If sender Is chkAftSvAutoClose AndAlso chkAftSvAutoClose.Checked Then chkOnSvPopWin.Checked = False
        If sender Is chkOnSvPopWin AndAlso chkOnSvPopWin.Checked Then chkAftSvAutoClose.Checked = False
        ' Turning locking on while no condition exists opens the condition editor at once.
        ' Cancelling the editor leaves the box checked and LockExp empty.
        If sender Is chkLockExp AndAlso chkLockExp.Checked AndAlso m_oTmp.Prop.LockExp = "" Then btnExp_Click(btnExp, e)
        ' Runs after the paired boxes are settled, since SetEnabled reads the current state of all
        ' of them.
        SetEnabled()
    End Sub

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtName.KeyPress, txtNum.KeyPress
        ' Marking the key handled drops it, so typing a/b enters ab.
        If cstInvalidChars.IndexOf(e.KeyChar) >= 0 Then e.Handled = True
    End Sub
#End Region

#Region "rights"
    Private Sub btnAddRole_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddRole.Click
        Dim ids As String = "", names As String = ""
        ' Cancel or an empty selection adds nothing.
        If Not SelectRole(ids, names) OrElse ids = "" Then Exit Sub
        Dim a() As String = Split(ids, ","), n() As String = Split(names, ",")
        For i As Integer = 0 To UBound(a)
            ' Ids and names are parallel comma lists, and a missing name falls back to the id.
            ' Role rows get user 0.
            AddAuthRow(CInt(a(i)), 0, If(i <= UBound(n), n(i), a(i)))
        Next
    End Sub

    Private Sub btnAddUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddUser.Click
        Dim ids As String = "", names As String = ""
        If Not SelectUsers(ids, names) OrElse ids = "" Then Exit Sub
        Dim a() As String = Split(ids, ","), n() As String = Split(names, ",")
        For i As Integer = 0 To UBound(a)
            ' User rows get role 0; a missing name again falls back to the id.
            AddAuthRow(0, CInt(a(i)), If(i <= UBound(n), n(i), a(i)))
        Next
    End Sub

    Private Sub btnDelItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelItem.Click
        If GrdAuth.CurrentRowIndex < 0 Then Exit Sub
        GrdAuth.Rows.RemoveAt(GrdAuth.CurrentRowIndex)
    End Sub

    ''' <summary>Limits the current row's right to departments.</summary>
    Private Sub btnAdvAuth_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdvAuth.Click
        ' Opens the same department picker as the grid's popup button, aimed at the current row's
        ' department column.
        If GrdAuth.CurrentRowIndex >= 0 Then GrdAuth_popup(GrdAuth, New Ocx11.BtnPopupEventArgs(GrdAuth.CurrentRowIndex, AuthCol.DeptNames))
    End Sub

    Private Sub GrdAuth_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles GrdAuth.popup
        ' Only the department column has a popup.
        If e.ColumnIndex <> AuthCol.DeptNames Then Exit Sub
        Dim ids As String = GrdAuth.Text(e.RowIndex, AuthCol.DeptIds), names As String = ""
        ' The current ids go in, so the picker starts from them. Cancel leaves the row as it was,
        ' and an empty choice means all departments.
        If Not SelectDept(ids, names) Then Exit Sub
        GrdAuth.Text(e.RowIndex, AuthCol.DeptIds) = ids
        GrdAuth.Text(e.RowIndex, AuthCol.DeptNames) = If(ids = "", "全部部门", names)
    End Sub

    Private Sub GrdAuth_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles GrdAuth.popClear
        If columnIndex <> AuthCol.DeptNames Then Exit Sub
        ' Clearing the department cell resets the row to all departments.
        GrdAuth.Text(rowIndex, AuthCol.DeptIds) = ""
        GrdAuth.Text(rowIndex, AuthCol.DeptNames) = "全部部门"
    End Sub

    Private Sub GrdAuth_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles GrdAuth.CellContentClick
        ' Commits a checkbox click at once, so the checked value is in the cell right away rather
        ' than when the cell loses focus.
        If e.RowIndex >= 0 Then GrdAuth.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>Creating, changing or deleting a record needs reading it.</summary>
    Private Sub GrdAuth_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles GrdAuth.CellEndEdit
        ' RealColumnIndex turns the event's index into the one compared against AuthCol.
        Dim c As Integer = GrdAuth.RealColumnIndex(e.ColumnIndex)
        ' Checking 新建, 修改 or 删除 (C to D, columns 5 to 7) also checks 查看 (R, column 8). Unchecking
        ' any of them leaves R as it is.
        If c >= AuthCol.C AndAlso c <= AuthCol.D AndAlso GrdAuth.CheckedCell(e.RowIndex, c) Then GrdAuth.CheckedCell(e.RowIndex, AuthCol.R) = True
    End Sub

    Private Sub GrdAuth_CheckBoxHeaderClicked(ByVal sender As Object, ByVal e As Ocx11.DataGridViewCheckBoxHeaderEventArgs) Handles GrdAuth.CheckBoxHeaderClicked
        ' The header checkbox sets or clears that column in every row.
        GrdAuth.CheckedAllCol(e.ColumnIndex, e.CheckState = CheckState.Checked)
    End Sub

    ''' <summary>Takes the rights of another template.</summary>
    Private Sub btnCpyAuth_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCpyAuth.Click
        Dim tmps As cTmps = m_oRepo.GetAll("", 0)
        If tmps Is Nothing Then ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0) : Exit Sub
        ' This template is removed from the list, so its rights cannot be copied onto itself.
        tmps.RemoveAll(Function(t) t.RtId = m_oTmp.RtId)
        Dim ids As String = "", names As String = ""
        ' Cancel, or no name chosen, stops here.
        If New frmDgn_TmpSelect().ShowAndReturn(tmps, "", ids, names, False) <> DialogResult.OK OrElse names = "" Then Exit Sub
        Dim src As New cTmp
        ' The source's rights are fetched by name into a fresh cTmp; on failure the grid is left
        ' untouched.
        If Not m_oRepo.GetAcl(src, names) Then ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0) : Exit Sub
        ' Copying replaces every row. The copied entries become the rows' Tags, so their hidden
        ' fields are saved as well.
        GrdAuth.Rows.Clear()
        For Each a As cBOAci In src.Acl
            AddAuthRow(a.RoleId, a.UserId, a.Name, a)
        Next
    End Sub

    ''' <summary>Who may design the template besides the administrators.</summary>
    Private Sub btnDsnAuth_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDsnAuth.Click
        Dim ids As String = "", names As String = ""
        ' The current designer ids go in as a comma list for the picker to start from.
        For Each d As cBODesignAci In m_oTmp.DesignAcl.Values
            AppItemToList(CStr(d.DesignerId), ids, ",", False)
        Next
        ' On cancel the designers stay as they were.
        If Not SelectUsers(ids, names) Then Exit Sub
        ' The list is rebuilt from the picker's result straight into m_oTmp.DesignAcl, not on OK.
        ' Empty ids are skipped, and a missing name is stored as empty.
        m_oTmp.DesignAcl.Clear()
        Dim a() As String = Split(ids, ","), n() As String = Split(names, ",")
        For i As Integer = 0 To UBound(a)
            If a(i) <> "" Then m_oTmp.DesignAcl.Add(New cBODesignAci With {.DesignerId = CInt(a(i)), .DesignerName = If(i <= UBound(n), n(i), "")})
        Next
    End Sub
#End Region

#Region "options"
    Private Sub btnClass_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClass.Click
        Dim repo As IcBOClassRepo = cBOClassRepoFacotry.Create(ESClassType.TmpClass, g_newConnState)
        Dim cls As cBOClass = repo.GetOne(m_oTmp.ClassId)
        ' The current class goes into the picker; Cancel, or no class returned, changes nothing.
        If New frmDgn_SelectcBOClass().ShowAndReturn(cls, repo, Nothing, ESClassType.TmpClass, False) <> DialogResult.OK OrElse cls Is Nothing Then Exit Sub
        m_oTmp.ClassId = cls.ClassId
        ' Class 0 shows an empty text.
        txtSort.Text = If(cls.ClassId = 0, "", cls.ClassFullName)
    End Sub

    Private Sub btnExp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExp.Click
        Dim exp As String = m_oTmp.Prop.LockExp
        ' The condition is edited against this template's rtId. Only a confirmed edit replaces
        ' LockExp, which then sits in m_oTmp.Prop until OK saves it.
        If CMControl.InputExp(exp, hostRtId:=m_oTmp.RtId, formTitle:="锁定条件") Then
            m_oTmp.Prop.LockExp = exp
        End If
    End Sub

    ''' <summary>A field checked in the tree adds "[field]" to the title format, unchecked takes it out.</summary>
    Private Sub tvDigestitem_NodeCheckChanged(ByVal node As TreeNode) Handles tvDigestitem.NodeCheckChanged
        ' Changes during loading and changes to table nodes are ignored.
        If m_bLoading OrElse Not node.Name.StartsWith("F") Then Exit Sub
        Dim item As String = "[" & node.Text & "]"
        If node.Checked Then
            ' Checking appends the field: "[A]" with B checked becomes "[A][B]".
            If Not txtFormat.Text.Contains(item) Then txtFormat.Text &= item
        Else
            ' Unchecking removes every occurrence of the bracketed name, including any typed by
            ' hand.
            txtFormat.Text = txtFormat.Text.Replace(item, "")
        End If
    End Sub
#End Region

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim name As String = Trim(txtName.Text), no As String = Trim(txtNum.Text)
        ' Name and number are both required, and each failure focuses its box.
        If name = "" Then ErrorControl.EchoError(-1, "模板名称不能为空", Me.Text, True, 0) : txtName.Focus() : Exit Sub
        If no = "" Then ErrorControl.EchoError(-1, "模板编号不能为空", Me.Text, True, 0) : txtNum.Focus() : Exit Sub
        ' A password is needed only when protection is on and its checkbox is checked.
        If chkProCode.Checked AndAlso Not rboNoPro.Checked AndAlso Trim(txtProCode.Text) = "" Then ErrorControl.EchoError(-1, "请输入保护密码", Me.Text, True, 0) : Exit Sub
        Dim noUnique As Boolean, nameUnique As Boolean
        ' False means the check itself failed, and the repository's error is shown.
        If Not m_oRepo.IsUnique(no, name, noUnique, nameUnique) Then
            ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0)
            Exit Sub
        End If
        ' a number or name is taken when another template has it (the template's own is not checked)
        If no <> m_oTmp.RtNo AndAlso Not noUnique Then ErrorControl.EchoError(-1, ErrorControl.GetErrMsg(ResourceControl.LoadResString("36710", "模板编号 @ 已被使用，请重新输入。"), no), Me.Text, True, 0) : txtNum.Focus() : Exit Sub
        If name <> m_oTmp.Name AndAlso Not nameUnique Then ErrorControl.EchoError(-1, ErrorControl.GetErrMsg(ResourceControl.LoadResString("36711", "模板名称 @ 已被使用，请重新输入。"), name), Me.Text, True, 0) : txtName.Focus() : Exit Sub
        Dim p As cTmpProp = m_oTmp.Prop
        ' The radio buttons map back to the codes ShowTmp read; with none checked, the code is 0.
        p.TmpType = If(rboAccount.Checked, 1, If(rboStaticReport.Checked, 2, If(rboDoc.Checked, 3, 0)))
        p.AccountCycle = If(rboNaturlyMonth.Checked, 1, If(rboVer.Checked, 2, 0))
        ' Cycle keeps its stored value when no item is selected.
        If cboCycle.ItemData IsNot Nothing Then p.Cycle = CInt(cboCycle.ItemData)
        p.CaxAutoCAD = chkAutoCAD.Checked : p.CaxProE = chkProE.Checked : p.CaxSolidWorks = chkSolidWork.Checked
        p.CanDownload = chkCanDownload.Checked : p.WebFillable = chkWebFillable.Checked
        p.ProtectScope = If(rboProAll.Checked, 1, If(rboProSome.Checked, 2, 0))
        ' Any protection scope turns sheet protection on, and scope 0 means none.
        p.ProtectType = If(p.ProtectScope = 0, CESEnum_ProtectType.None, CESEnum_ProtectType.Sheet)
        ' The password is kept only while its checkbox is checked; otherwise an empty one is
        ' saved.
        p.ProtectByPwd = chkProCode.Checked : p.ProtectPwd = If(chkProCode.Checked, txtProCode.Text, "")
        p.AllowFormatCells = chkOnProChnCell.Checked : p.LockFormula = chkOnProExcelFml.Checked : p.AllowSelectLocked = chkOnProSltCell.Checked
        p.PasteVOnly = chkFlActpstCtt.Checked : p.NoPaste = chkFlActFbnPst.Checked
        p.CheckCells = chkPreSvChkCell.Checked : p.CheckDataType = chkPreSvChkDttp.Checked : p.QrySaveLocal = chkPreSvSvxls.Checked
        p.SaveCopy = chkSvCpy.Checked : p.CloseAfterSave = chkAftSvAutoClose.Checked
        p.PopWinOnSave = chkOnSvPopWin.Checked : p.PromptNext = chkPromptNext.Checked
        ' A default title stores an empty format.
        p.DigestCustom = rboCustomer.Checked : p.DigestFormat = If(rboCustomer.Checked, txtFormat.Text, "")
        p.LockExpOn = chkLockExp.Checked
        m_oTmp.Name = name : m_oTmp.RtNo = no
        ' The rights are rebuilt from the grid just before the save.
        m_oTmp.Acl = ReadAcl()
        ' OrElse stops at the first failure, so the number and rights are written only after the
        ' properties. On failure the error is shown and the dialog stays open, with m_oTmp already
        ' changed.
        If Not m_oRepo.UpdateProp(m_oTmp, True, True) OrElse Not m_oRepo.SetNo(m_oTmp.RtId, no) OrElse Not m_oRepo.SaveAcl(m_oTmp, g_newConnState.loginInfo.userId) Then
            ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
