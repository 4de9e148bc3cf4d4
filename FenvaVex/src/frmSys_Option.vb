' Shows the signed-in user's option record across several tabs, lets the user edit it, and saves
' it on OK, along with the preferred spreadsheet editor and the user's signature images. Load
' fetches the record into m_oOpt, and the Init methods copy its fields into the controls.
' btnOk_Click copies the controls back into the same object, saves it through m_oRepo and sets it
' as g_oUserOpt. Quick fill picks are kept in m_sQuickTmps while the dialog is open, and the tree,
' the grid and SetQuick all read and write it. Signatures are saved or deleted in the repository
' immediately, not on OK.
Imports ESBASE.Functions.CheckAppExist
Imports ESBase.Const.ReturnValueConst
Imports ESBase.Const.GlobalConst
Imports System.IO.File
Imports System.Drawing.Imaging.ImageFormat
Imports ESBASE.Const.UserConst
Imports ESBASE.AppMain
Imports ESCELS

Namespace FenvaVex
Partial Public Class frmSys_Option
    Inherits BaseDialogForm

    ''' <summary>
    ''' Lists the default entry, the installed Excel versions and "Wps". Its Tag holds the editor
    ''' text read when the form opened, and btnOk_Click compares the selection with it to decide
    ''' whether to save.
    ''' </summary>
    Friend WithEvents cboEditors As Ocx11.MyNoEditCbo
    Friend WithEvents lblEditor As MetroFramework.Controls.MetroLabel
    Private WithEvents NumRecent As System.Windows.Forms.NumericUpDown

    '''<summary>显示已处理工作事项</summary>
    Private Enum CesEnum_ShowDoneWiType
        '''<summary>显示所有</summary>
        CesShowDoneWiAll = 0
        '''<summary>不显示</summary>
        CesShowDoneWiNo = 1
        '''<summary>显示筛选以后的</summary>
        CesShowDoneWiFilter = 2
    End Enum
    ''' <summary>
    ''' Maps each installed Excel version, without the "Excel " prefix, to the value passed as the
    ''' second argument of SaveDefaultEditor. btnOk_Click looks it up by the combo text with that
    ''' prefix removed.
    ''' </summary>
    Private m_oEditors As Dictionary(Of String, String)
    Private Sub InitExcelWpsVersion()
        Dim strEditorPath As String = ""
        Dim strDefaultEditor As String = SettingXmlHelper.GetDefaultEditor(strEditorPath)
        Dim blWpsExist As Boolean = CheckAppExist.CheckEtExist_()
        m_oEditors = CheckAppExist.GetExcelVersions()
        ' Clear the saved editor when it is no longer installed: "Wps" without WPS present, or an
        ' "Excel " name whose version is not among the installed Excel versions.
        If (strDefaultEditor = "Wps" AndAlso Not blWpsExist) OrElse (strDefaultEditor.StartsWith("Excel ") AndAlso Not m_oEditors.ContainsKey(strDefaultEditor.Replace("Excel ", ""))) Then
            ' strDefaultEditor still holds the old text after this. Because that text matches no
            ' item below, the default entry stays selected.
            SettingXmlHelper.SaveDefaultEditor("", "")
        End If
        cboEditors.Items.Add(ResourceControl.LoadResString("37693", "默认"))
        ' Index 0 stands for "no saved editor": btnOk_Click saves an empty name and value when it
        ' is selected.
        cboEditors.SelectedIndex = 0
        ' With WPS installed and no Excel version, the choice is hidden. With neither installed,
        ' only the default entry is shown.
        If blWpsExist AndAlso m_oEditors.Count = 0 Then
            lblEditor.Visible = False
            cboEditors.Visible = False
        Else
            For Each strVersion As String In m_oEditors.Keys
                ' Each version goes in right after the default entry, so the list runs in reverse
                ' key order. Keys "2010" and "2016" give default, Excel 2016, Excel 2010.
                cboEditors.Items.Insert(1, "Excel " & strVersion)
            Next
            If blWpsExist Then
                cboEditors.Items.Add("Wps")
                ' With an empty value under "Wps", btnOk_Click can look up m_oEditors("Wps"),
                ' since "Wps".Replace("Excel ", "") leaves "Wps", and it finds a key.
                m_oEditors.Add("Wps", "")
            End If
            ' Matches only when the saved text equals an item exactly, such as "Excel 2016".
            ' Otherwise the default entry stays selected.
            If cboEditors.Items.Contains(strDefaultEditor) Then
                cboEditors.SelectedItem = strDefaultEditor
            End If
            cboEditors.Tag = strDefaultEditor
        End If
    End Sub
    ''' <summary>Largest TabIndex: a label the tab key passes last.</summary>
    Private Const cstMaxNum As Integer = 32767
    ''' <summary>Templates the quick fill toolbar holds at most.</summary>
    Private Const cstMaxQuickTmps As Integer = 15
    ''' <summary>The home page's content kinds (CESType_UserOption.PrimaryContentType).</summary>
    Private Enum CesEnum_ContentType
        ctNone = 0
        ctObject = 1
        ctUrl = 2
        ctWcm = 3
    End Enum

    ''' <summary>
    ''' Option record of the signed-in user. It is filled on Load, changed in place by btnOk_Click
    ''' and then published as g_oUserOpt.
    ''' </summary>
    Private m_oRepo As New ESUserRepo
    Private m_oOpt As CESType_UserOption
    ''' <summary>
    ''' Templates the user can fill. They feed the quick fill grid, the auto-new template picker and
    ''' the lookup of the saved template's name.
    ''' </summary>
    Private m_oTmps As cTmps
    ''' <summary>
    ''' Quick fill template ids, each wrapped in commas, as in ",12,40,". Contains(",12,") then
    ''' matches whole ids only, and an empty string means none are picked.
    ''' </summary>
    Private m_sQuickTmps As String = ""
    Private m_oSignRepo As New ESSignatureRepo
    ''' <summary>
    ''' Image chosen or drawn but not yet added. btnAdd_Click saves this path and file name with the
    ''' new signature.
    ''' </summary>
    Private m_sSignPath As String = ""
    Private m_sSignName As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmSys_Option_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            m_oRepo.Connect(g_newConnState)
            m_oOpt = m_oRepo.GetOption(g_newConnState.loginInfo.userId)
            ' Err.Raise throws into the Catch below, so a failure in any step skips the remaining
            ' Init calls and leaves the form filled only up to that point.
            If m_oOpt Is Nothing Then Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
            InitExcelWpsVersion()
            InitFirst()
            InitEdit()
            InitQuickFill()
            InitShow()
            InitSign()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub InitFirst()
        Dim oBanners As New cESBannerRepo
        oBanners.Connect(g_newConnState)
        ' Data 0 with blank text means "no banner"; btnOk_Click stores it as 0 through Val.
        cboBanner.AddItem(0, " ")
        For Each b As cESBanner In oBanners.GetAll(1, g_newConnState.loginInfo.userId)
            cboBanner.AddItem(b.BannerId, b.BannerName)
        Next
        cboBanner.ItemData = m_oOpt.FirstBanner
        chkPageShow.Checked = m_oOpt.ShowHome
        chkTitleShow.Checked = m_oOpt.ShowTitle
        txtMainTitle.Text = m_oOpt.PrimaryTitle
        ' Both kind lists get none, url and content package, but only the main list offers
        ' objects.
        For Each cbo As MyNoEditCbo In {cboMainType, cboSubType}
            cbo.AddItem(CesEnum_ContentType.ctNone, " ")
            If cbo Is cboMainType Then cbo.AddItem(CesEnum_ContentType.ctObject, LoadResString("R37662", "对象"))
            cbo.AddItem(CesEnum_ContentType.ctUrl, LoadResString("R37663", "网址"))
            cbo.AddItem(CesEnum_ContentType.ctWcm, LoadResString("R37664", "内容包"))
        Next
        ' The kind is set before the content because InitDetails, run when the kind's selection
        ' changes, clears the details list. Setting the content first could be wiped.
        cboMainType.ItemData = m_oOpt.PrimaryContentType
        cboMainDetails.ItemData = m_oOpt.PrimaryContent
        chkSubShow.Checked = m_oOpt.ShowAssistant
        txtSubTitle.Text = m_oOpt.AssistantTitle
        cboSubType.ItemData = m_oOpt.AssistantContentType
        cboSubDetails.ItemData = m_oOpt.AssistantContent
        ' NewTmp holds a template id, and an empty id means no template is created after login.
        ' Tag keeps the id, and InitQuickFill later puts the template's name in Text.
        chkNewTmp.Checked = m_oOpt.NewTmp <> ""
        btnNewTmp.Enabled = chkNewTmp.Checked
        txtNewTmp.Tag = m_oOpt.NewTmp
    End Sub

    Private Sub InitEdit()
        rdoDown.Checked = m_oOpt.MoveDirect = 0
        rdoRight.Checked = m_oOpt.MoveDirect = 1
        chkDateObj.Checked = m_oOpt.UseDateObj
        chkTreeObj.Checked = m_oOpt.UseTreeObj
        chkPicObj.Checked = m_oOpt.UsePicObj
        chkQry.Checked = m_oOpt.QryAutoFill
        chkQuicken.Checked = m_oOpt.WaQuicken
    End Sub

    ''' <summary>The template classes in tv, the fillable templates of the selected class in grd.</summary>
    Private Sub InitQuickFill()
        Dim oTmpRepo As New cTmpRepo
        oTmpRepo.Connect(g_newConnState)
        m_oTmps = oTmpRepo.GetAll(g_newConnState.loginInfo.userId, 0, True, False)
        If m_oTmps Is Nothing Then Err.Raise(oTmpRepo.ErrNumber, , oTmpRepo.ErrDescription)
        Dim oClassRepo As New ESTmpClassRepo
        oClassRepo.Connect(g_newConnState)
        ' Nodes are named "C" plus the class id, with the parent "C" plus SuperId. tv_AfterSelect
        ' strips the "C", so "C0" (all reports) gives 0 and no class filter.
        tv.AddNode("C0", LoadResString("R37621", "全部报表"), "", "folder", True)
        For Each c As ESTmpClass In oClassRepo.GetAll(0)
            tv.AddNode("C" & c.ClassId, c.ClassName, "C" & c.SuperId, "folder")
        Next
        grd.ClearCols()
        ' Width 0 hides the id column. SetRow fills it as column 1, after the check column 0, and
        ' SetQuick reads the id there.
        grd.AddCol("RtId", 0)
        grd.AddCol(LoadResString("R37622", "报表"), 280)
        m_sQuickTmps = m_oOpt.QuickTmps
        chkShowQuickFillInWeb.Checked = m_oOpt.QuickFillInWeb
        Dim oNewTmp As cTmp = m_oTmps.ItemById(m_oOpt.NewTmp)
        ' An id with no matching template, such as an empty one, shows an empty name.
        txtNewTmp.Text = If(oNewTmp Is Nothing, "", oNewTmp.Name)
        ' Selecting the root runs tv_AfterSelect, which fills the grid with every template.
        tv.SelectedNode = tv.GetNode("C0")
        ShowQuickCount()
    End Sub

    Private Sub InitShow()
        chkPagingShow.Checked = m_oOpt.MultiPage
        txtPageSize.Text = m_oOpt.PageSize
        txtPageSize.Enabled = m_oOpt.MultiPage
        cboFlag.AddItem(1, LoadResString("R37645", "天"))
        cboFlag.AddItem(2, LoadResString("R37646", "周"))
        cboFlag.AddItem(3, LoadResString("R37666", "月"))
        cboFlag.AddItem(4, LoadResString("R37667", "年"))
        cboFlag.ItemData = m_oOpt.WiDateUnit
        ' cboFlag is set first, so its handler can set the maximum (31 or 12) before the saved
        ' count is clamped into range. For example, 20 with the week unit shows 12.
        txtNumber.Value = Math.Max(txtNumber.Minimum, Math.Min(txtNumber.Maximum, m_oOpt.WiDateNum))
        ' If ShowDoneWi matches none of the three values, no option is checked, and btnOk_Click
        ' then saves ALL.
        rdoAllShow.Checked = m_oOpt.ShowDoneWi = CESEnum_ShowDoneWi.ALL
        rdoNotShow.Checked = m_oOpt.ShowDoneWi = CESEnum_ShowDoneWi.NONE
        rdoPartShow.Checked = m_oOpt.ShowDoneWi = CESEnum_ShowDoneWi.ShowByMap
        SetPartShow()
        cboTodoOrderBy.AddItem("", " ")
        cboTodoOrderBy.AddItem("CreateTime", LoadResString("R37668", "到达时间"))
        cboTodoOrderBy.AddItem("TmpName", LoadResString("R37669", "报表名称"))
        cboTodoOrd.AddItem("asc", LoadResString("R24024", "升序"))
        cboTodoOrd.AddItem("desc", LoadResString("R24025", "降序"))
        cboTodoOrderBy.ItemData = m_oOpt.TodoOrderBy
        ' An empty saved order is shown, and saved again, as ascending.
        cboTodoOrd.ItemData = If(m_oOpt.TodoOrd = "", "asc", m_oOpt.TodoOrd)
        rdoShowTodo.Checked = m_oOpt.ShowTodo
        rdoNoShowTodo.Checked = Not m_oOpt.ShowTodo
        rdoShowRecentUse.Checked = m_oOpt.ShowRecentUse
        rdoNoShowRecentUse.Checked = Not m_oOpt.ShowRecentUse
        ' Clamped like txtNumber so that an out-of-range saved count cannot make setting Value
        ' throw.
        NumRecent.Value = Math.Max(NumRecent.Minimum, Math.Min(NumRecent.Maximum, m_oOpt.RecentUseNum))
        NumRecent.Enabled = m_oOpt.ShowRecentUse
        rdoShowDoing.Checked = m_oOpt.ShowDoing
        rdoNoShowDoing.Checked = Not m_oOpt.ShowDoing
    End Sub

    ''' <summary>Signatures need licence level 5; below it the tab goes.</summary>
    Private Sub InitSign()
        ' Below level 5 the signature tab is removed and no signatures are loaded.
        If g_newConnState.loginInfo.feature < 5 Then
            tabOption.TabPages.Remove(tpgSign)
            Exit Sub
        End If
        ' Add waits for ShowSign to supply an image, and Delete waits for a list selection.
        btnAdd.Enabled = False
        btnDel.Enabled = False
        m_oSignRepo.Connect(g_newConnState)
        For Each oSign As ESSignature In m_oSignRepo.GetUserSign(g_newConnState.loginInfo.userId)
            ' Records without a file path are skipped. Image.FromFile keeps the file locked while
            ' the image is in use.
            If oSign.SignatureFilePath <> "" Then AddSignInView(oSign.SignId.ToString, oSign.SignDesc, Image.FromFile(oSign.SignatureFilePath))
        Next
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' Val turns text that is not a number into 0, so pasted letters or "0" are both rejected
        ' here.
        If chkPagingShow.Checked AndAlso Val(txtPageSize.Text) < 1 Then
            EchoMsg(LoadResString("R37671", "每页行数须是大于0的整数"))
            txtPageSize.Focus()
            Exit Sub
        End If
        If chkNewTmp.Checked AndAlso CStr(txtNewTmp.Tag) = "" Then
            EchoMsg(LoadResString("R37678", "请选择登录后自动新建的报表"))
            Exit Sub
        End If
        With m_oOpt
            ' Val turns blank or non-numeric item data into 0.
            .FirstBanner = Val(cboBanner.ItemData)
            .ShowHome = chkPageShow.Checked
            .ShowTitle = chkTitleShow.Checked
            .PrimaryTitle = txtMainTitle.Text
            .PrimaryContentType = Val(cboMainType.ItemData)
            .PrimaryContent = Val(cboMainDetails.ItemData)
            .ShowAssistant = chkSubShow.Checked
            .AssistantTitle = txtSubTitle.Text.Trim
            .AssistantContentType = Val(cboSubType.ItemData)
            .AssistantContent = Val(cboSubDetails.ItemData)
            .NewTmp = If(chkNewTmp.Checked, CStr(txtNewTmp.Tag), "")
            .MoveDirect = If(rdoRight.Checked, 1, 0)
            .UseDateObj = chkDateObj.Checked
            .UseTreeObj = chkTreeObj.Checked
            .UsePicObj = chkPicObj.Checked
            .QryAutoFill = chkQry.Checked
            .WaQuicken = chkQuicken.Checked
            .QuickTmps = m_sQuickTmps
            .QuickFillInWeb = chkShowQuickFillInWeb.Checked
            .MultiPage = chkPagingShow.Checked
            ' With paging off, the previous page size is kept.
            If .MultiPage Then .PageSize = CInt(Val(txtPageSize.Text))
            .ShowDoneWi = If(rdoNotShow.Checked, CESEnum_ShowDoneWi.NONE, If(rdoPartShow.Checked, CESEnum_ShowDoneWi.ShowByMap, CESEnum_ShowDoneWi.ALL))
            .WiDateNum = CInt(txtNumber.Value)
            .WiDateUnit = Val(cboFlag.ItemData)
            .ShowTodo = rdoShowTodo.Checked
            .TodoOrderBy = CStr(cboTodoOrderBy.ItemData)
            .TodoOrd = CStr(cboTodoOrd.ItemData)
            .ShowRecentUse = rdoShowRecentUse.Checked
            .RecentUseNum = CInt(NumRecent.Value)
            .ShowDoing = rdoShowDoing.Checked
        End With
        ' On failure the dialog stays open, but m_oOpt already holds the edited values.
        If Not m_oRepo.SetOption(m_oOpt, g_newConnState.loginInfo.userId) Then
            EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0)
            Exit Sub
        End If
        g_oUserOpt = m_oOpt
        ' Saved only when the choice is visible and differs from the opening text. Picking "Excel
        ' 2016" saves that text with m_oEditors("2016"), and index 0 saves two empty strings.
        If cboEditors.Visible AndAlso CStr(cboEditors.SelectedItem) <> CStr(cboEditors.Tag) Then
            Dim sEditor As String = IIf(cboEditors.SelectedIndex = 0, "", cboEditors.SelectedItem)
            SettingXmlHelper.SaveDefaultEditor(sEditor, If(sEditor = "", "", m_oEditors(sEditor.Replace("Excel ", ""))))
        End If
        ' DialogResult is set before Close so the caller sees OK.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCnacel_Click(sender As Object, e As EventArgs) Handles btnCnacel.Click
        ClickedCancelButton()
    End Sub

    Private Sub chkNewTmp_CheckedChanged(sender As Object, e As EventArgs) Handles chkNewTmp.CheckedChanged
        btnNewTmp.Enabled = chkNewTmp.Checked
    End Sub

    Private Sub btnNewTmp_Click(sender As Object, e As EventArgs) Handles btnNewTmp.Click
        Dim sIds As String = CStr(txtNewTmp.Tag), sNames As String = txtNewTmp.Text
        Dim f As New frmDgn_TmpSelect
        ' The current ids and names are handed to the picker, and Tag and Text are replaced only
        ' when it returns OK.
        If f.ShowAndReturn(m_oTmps, sIds, sIds, sNames, False) = DialogResult.OK Then
            txtNewTmp.Tag = sIds
            txtNewTmp.Text = sNames
        End If
    End Sub

    Private Sub cboMainType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMainType.SelectedIndexChanged
        InitDetails(cboMainDetails, Val(cboMainType.ItemData))
    End Sub

    Private Sub cboSubType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSubType.SelectedIndexChanged
        InitDetails(cboSubDetails, Val(cboSubType.ItemData))
    End Sub

    ''' <summary>The objects a content kind shows: translated objects or content packages; none for the other kinds.</summary>
    Private Sub InitDetails(ByVal cbo As MyNoEditCbo, ByVal contentType As CesEnum_ContentType)
        cbo.Clear()
        ' Only objects and content packages have items to choose from. Other kinds leave the list
        ' empty and disabled.
        cbo.Enabled = contentType = CesEnum_ContentType.ctObject OrElse contentType = CesEnum_ContentType.ctWcm
        If Not cbo.Enabled Then Exit Sub
        Dim oRepo As New cBORepo
        oRepo.Connect(g_newConnState)
        Dim filter As New CESType_FilterObj
        ' The filter takes the object type's numeric value as text.
        filter.ObjTypes = CInt(If(contentType = CesEnum_ContentType.ctObject, CESEnum_objType.cesTranslate, CESEnum_objType.cesPackage)).ToString
        For Each oBO As cBO In oRepo.GetAll(filter)
            cbo.AddItem(oBO.ObjId, oBO.Name)
        Next
    End Sub

    Private Sub cboFlag_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFlag.SelectedIndexChanged
        ' ItemData is Nothing while no item is selected.
        If cboFlag.ItemData Is Nothing Then Exit Sub
        ' Up to 31 days, up to 12 of the larger units.
        txtNumber.Maximum = If(Val(cboFlag.ItemData) = 1, 31, 12)
    End Sub

    Private Sub rdoAllShow_CheckedChanged(sender As Object, e As EventArgs) Handles rdoAllShow.CheckedChanged
        SetPartShow()
    End Sub

    Private Sub rdoNotShow_CheckedChanged(sender As Object, e As EventArgs) Handles rdoNotShow.CheckedChanged
        SetPartShow()
    End Sub

    Private Sub rdoPartShow_CheckedChanged(sender As Object, e As EventArgs) Handles rdoPartShow.CheckedChanged
        SetPartShow()
    End Sub

    Private Sub SetPartShow()
        ' The period count and unit apply only to showing part of the done items.
        txtNumber.Enabled = rdoPartShow.Checked
        cboFlag.Enabled = rdoPartShow.Checked
    End Sub

    Private Sub rdoShowTodo_CheckedChanged(sender As Object, e As EventArgs) Handles rdoShowTodo.CheckedChanged
        ' Each of the paired options sets the same enabled state, so either event leaves the sort
        ' lists enabled only while to-do items are shown.
        cboTodoOrderBy.Enabled = rdoShowTodo.Checked
        cboTodoOrd.Enabled = rdoShowTodo.Checked
    End Sub

    Private Sub rdoNoShowTodo_CheckedChanged(sender As Object, e As EventArgs) Handles rdoNoShowTodo.CheckedChanged
        cboTodoOrderBy.Enabled = Not rdoNoShowTodo.Checked
        cboTodoOrd.Enabled = Not rdoNoShowTodo.Checked
    End Sub

    Private Sub chkPagingShow_CheckedChanged(sender As Object, e As EventArgs) Handles chkPagingShow.CheckedChanged
        txtPageSize.Enabled = chkPagingShow.Checked
    End Sub

    Private Sub txtPageSize_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPageSize.KeyPress
        ' Digits and editing keys only.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub tv_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tv.AfterSelect
        ' The node name "C12" gives class 12, and "C0" gives 0, which lists every template.
        Dim classId As Integer = CInt(Val(e.Node.Name.Substring(1)))
        ' Rows are rebuilt on every selection. Checks come from m_sQuickTmps, so picks survive
        ' switching classes.
        grd.RowCount = 0
        For Each t As cTmp In m_oTmps
            If classId <> 0 AndAlso t.ClassId <> classId Then Continue For
            ' The commas stop id 1 from matching inside ",12,".
            grd.SetRow(grd.RowCount, m_sQuickTmps.Contains("," & t.RtId & ","), t.RtId, t.Name)
        Next
    End Sub

    Private Sub grd_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grd.CellContentClick
        ' Only clicks on the check column of a data row count; the header row has index -1.
        If e.RowIndex < 0 OrElse e.ColumnIndex <> 0 Then Exit Sub
        ' Commits the pending check so grd.Checked returns the new state.
        grd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        SetQuick(e.RowIndex)
        ShowQuickCount()
    End Sub

    Private Sub grd_CheckBoxHeaderClicked(sender As Object, e As DataGridViewCheckBoxHeaderEventArgs) Handles grd.CheckBoxHeaderClicked
        ' Each row is synced after a header click, and rows past the limit are unchecked again by
        ' SetQuick.
        For i As Integer = 0 To grd.RowCount - 1
            SetQuick(i)
        Next
        ShowQuickCount()
    End Sub

    ''' <summary>Takes a row's check into the toolbar's list; a check past the limit is undone.</summary>
    Private Sub SetQuick(ByVal row As Integer)
        ' The id from the hidden column, wrapped as in ",12,".
        Dim sKey As String = "," & grd.Text(row, 1) & ","
        ' Seeds the leading comma so the first append yields ",12,".
        If m_sQuickTmps = "" Then m_sQuickTmps = ","
        If grd.Checked(row) AndAlso Not m_sQuickTmps.Contains(sKey) Then
            ' Counts the ids by their non-empty parts: ",12,40," gives 2.
            If m_sQuickTmps.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries).Length >= cstMaxQuickTmps Then
                grd.Checked(row) = False
                EchoMsg(ErrorControl.GetErrMsg(LoadResString("R37625", "最多可选 @ 个报表"), cstMaxQuickTmps))
                Exit Sub
            End If
            ' Appends "12," so every id stays wrapped: "," becomes ",12," and then ",12,40,".
            m_sQuickTmps &= sKey.Substring(1)
        ElseIf Not grd.Checked(row) Then
            ' Replacing ",12," with "," turns ",12,40," into ",40,".
            m_sQuickTmps = m_sQuickTmps.Replace(sKey, ",")
        End If
    End Sub

    Private Sub ShowQuickCount()
        lblDescription.Text = LoadResString("R37623", "选中报表数/最大可选个数：") & m_sQuickTmps.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries).Length & "/" & cstMaxQuickTmps
    End Sub

    Private Sub btnResetDefaultCloseOption_Click(sender As Object, e As EventArgs) Handles btnResetDefaultCloseOption.Click
        ' Closing the main window asks again, with closing as the answer offered.
        SettingXmlHelper.SaveCloseConfig(True, True)
        ' The close settings are stored at once, not on OK.
        EchoMsg(LoadResString("R37691", "已还原为默认设置"))
    End Sub

    Private Sub btnPic_Click(sender As Object, e As EventArgs) Handles btnPic.Click
        Dim sPath As String = ModFolder.SelectFileDlg("bmp,jpeg,png,jpg,*", True, m_sSignPath)
        If String.IsNullOrEmpty(sPath) Then Exit Sub
        ' The extension check ignores case and rejects files picked through the "*" filter that
        ' are not images.
        If Not (sPath.ToLower.EndsWith("bmp") OrElse sPath.ToLower.EndsWith("jpeg") OrElse sPath.ToLower.EndsWith("png") OrElse sPath.ToLower.EndsWith("jpg")) Then Exit Sub
        ShowSign(sPath)
    End Sub

    Private Sub btnSign_Click(sender As Object, e As EventArgs) Handles btnSign.Click
        Dim frm As New ESSignPad.frmSignature
        ' A temporary bitmap named to the second, for the pad to write into.
        Dim sPath As String = IO.Path.Combine(IO.Path.GetTempPath(), "Sign" & Now.ToString("yyyyMMddHHmmss") & ".bmp")
        ' The image is shown only when the pad returns True.
        If frm.showAndReturn(sPath) Then ShowSign(sPath)
    End Sub

    Private Sub ShowSign(ByVal path As String)
        m_sSignPath = path
        m_sSignName = IO.Path.GetFileName(path)
        picSign.Image = Image.FromFile(path)
        btnAdd.Enabled = True
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' Save returns the new record's id through id.
        Dim obj As New ESSignature With {.UserId = g_newConnState.loginInfo.userId, .SignDesc = txtSign.Text, .SignatureName = m_sSignName, .SignatureFilePath = m_sSignPath}
        Dim id As Integer = 0
        If Not m_oSignRepo.Save(obj, id) Then
            EchoError(m_oSignRepo.ErrNumber, m_oSignRepo.ErrDescription, Me.Text, True, 0)
            Exit Sub
        End If
        ' The image key and the item key are both the id, which lets btnDel_Click remove both by
        ' the same key.
        AddSignInView(id.ToString, txtSign.Text, picSign.Image)
        ' Clears the entry so the next signature starts empty, with Add disabled until a new image
        ' is chosen.
        picSign.Image = Nothing
        txtSign.Text = ""
        btnAdd.Enabled = False
    End Sub

    Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
        If ltvSign.SelectedItems.Count = 0 Then Exit Sub
        Dim item As ListViewItem = ltvSign.SelectedItems(0)
        ' ImageKey holds the signature id set by AddSignInView.
        If Not m_oSignRepo.Delete(item.ImageKey) Then
            EchoError(m_oSignRepo.ErrNumber, m_oSignRepo.ErrDescription, Me.Text, True, 0)
            Exit Sub
        End If
        lstSign.Images.RemoveByKey(item.ImageKey)
        ltvSign.Items.Remove(item)
        btnDel.Enabled = False
    End Sub

    Private Sub ltvSign_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ltvSign.SelectedIndexChanged
        btnDel.Enabled = ltvSign.SelectedItems.Count > 0
    End Sub

    Private Sub AddSignInView(ByVal id As String, ByVal desc As String, ByVal pic As Image)
        lstSign.Images.Add(id, pic)
        ' The item key, the text and the image key come from ListView.Items.Add(key, text,
        ' imageKey), so the image is found in lstSign by id.
        ltvSign.Items.Add(id, desc, id)
    End Sub

    Private Sub rdoShowRecentUse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoShowRecentUse.CheckedChanged
        ' The recent-use count is editable only while the recent list is shown.
        NumRecent.Enabled = True
    End Sub

    Private Sub rdoNoShowRecentUse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNoShowRecentUse.CheckedChanged
        NumRecent.Enabled = False
    End Sub


End Class


End Namespace
