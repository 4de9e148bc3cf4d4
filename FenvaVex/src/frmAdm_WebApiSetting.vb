' Creates or edits one Web API access setting in a modal dialog. ShowAndReturn stores the id and
' opens the form, whose Load runs InitWebApi to either fetch the record from ESWebApiSettingRepo
' or build a new one with a generated key and secret. InitWebApi then fills the text boxes and two
' grids: allowed templates and custom queries, and a fixed list of API names with enable
' checkboxes. The object grid grows through frmPub_SearchGrid, whose OkHandler appends the checked
' picks. cmdOk copies every control back into the shared m_oSetting, rebuilds its comma-separated
' lists and saves; only a successful save closes with OK.
Imports Ocx11

Namespace FenvaVex
Public Class frmAdm_WebApiSetting
    ''' <summary>
    ''' Must be set before the Load event fires, which ShowAndReturn does before calling ShowDialog.
    ''' </summary>
    Private m_iAppKeyId As Integer ''0为新增，其他为修改
    ''' <summary>
    ''' Created or fetched in InitWebApi, used by the key and secret buttons, and only written from
    ''' the controls in cmdOk.
    ''' </summary>
    Private m_oSetting As ESWebApiSetting
    ''' <summary>
    ''' The result is OK only after cmdOk saved successfully, and Cancel from cmdCancel.
    ''' </summary>
    Public Function ShowAndReturn(Optional ByVal id As Integer = 0) As DialogResult
        m_iAppKeyId = id
        ' Blocks until the form closes, so DialogResult below already holds the outcome.
        Call Me.ShowDialog()
        Dim dlgRes As DialogResult = Me.DialogResult
        If dlgRes = Windows.Forms.DialogResult.OK Then

        End If
        Return dlgRes
    End Function
    Private Sub frmAdm_WebApiParse_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Call InitWebApi()
    End Sub

    Private Sub InitWebApi()
        Dim repo As New ESWebApiSettingRepo
        ' Each repo here and in cmdOk opens its own connection from g_newConnState.
        repo.Connect(g_newConnState)
        If m_iAppKeyId <> 0 Then ''修改
            m_oSetting = repo.GetOne(m_iAppKeyId)
        Else ''新增
            ' Inside the With block, .CreateAppKey and .CreateAppSecret run on the object being
            ' initialized, so a new setting starts with both values filled.
            m_oSetting = New ESWebApiSetting() With {.AppKey = .CreateAppKey(), _
                                                     .AppSecret = .CreateAppSecret()}
        End If
        ''基本信息
        txtKeyName.Text = m_oSetting.KeyName
        ''配置参数部分
        chkEnableWebApi.Checked = m_oSetting.Enable
        txtAppKey.Text = m_oSetting.AppKey
        txtAppSecret.Text = m_oSetting.AppSecret

        ''=================================================
        ''允许访问的模板或自定义查询                     ''
        ''=================================================
        ''grdWebApiObjs 表格初始化
        grdWebApiObjs.AddCol(ResourceControl.LoadResString("R63416", "类型"), 80, MyGrid.CESEnum_GridColEditStyle.GC_EDIT_READONLY, MyGrid.CESEnum_GridColDataType.GC_STRING, DataGridViewContentAlignment.MiddleCenter)
        grdWebApiObjs.AddCol(ResourceControl.LoadResString("R63417", "名称"), 200, MyGrid.CESEnum_GridColEditStyle.GC_EDIT_READONLY, MyGrid.CESEnum_GridColDataType.GC_STRING, DataGridViewContentAlignment.MiddleCenter)
        ' The zero-width column hides the object id; SearchGrid_OkHandler and cmdOk read it back
        ' as column 3.
        grdWebApiObjs.AddCol("objId", 0, MyGrid.CESEnum_GridColEditStyle.GC_EDIT_READONLY, MyGrid.CESEnum_GridColDataType.GC_STRING, DataGridViewContentAlignment.MiddleCenter)

        ' Adds the row checkboxes that btnDelWebApiObj tests with Checked.
        grdWebApiObjs.ChkMultiSelect = True
        grdWebApiObjs.RowCount = 0
        ''加载已有的
        If Not String.IsNullOrEmpty(m_oSetting.AllowObjIds) Then
            ' Loads every template and custom query, then keeps those whose ObjId is in
            ' AllowObjIds; e.g. "5,12" against objects 5, 7 and 12 gives rows for 5 and 12. An id
            ' with no matching object gets no row and is left out when cmdOk rebuilds the list.
            Dim objs As cBOs = SimpleQry.GetAllBOs(1, 0, 0, CESEnum_objType.ciObj_CRform, CESEnum_objType.ciObj_CustomerSearch)
            Dim obj As cBO
            For i As Integer = 0 To objs.Count - 1
                obj = objs.Item(i)
                If PubFunc.ItemExists(obj.ObjId, m_oSetting.AllowObjIds, ",") Then
                    grdWebApiObjs.RowCount += 1
                    Dim objTypeStr As String = ""
                    If obj.ObjType = CESEnum_objType.ciObj_CRform Then
                        objTypeStr = ResourceControl.LoadResString("R60078", "模板")
                    ElseIf obj.ObjType = CESEnum_objType.ciObj_CustomerSearch Then
                        objTypeStr = ResourceControl.LoadResString("R60079", "自定义查询")
                    End If
                    ' RowCount - 1 is the row just added by the increment above.
                    grdWebApiObjs.SetRow(grdWebApiObjs.RowCount - 1, objTypeStr, obj.Name, obj.ObjId)
                End If
            Next
        End If

        ''=================================================
        ''     接口名称
        ''=================================================
        ''grdApiNames 表格初始化
        grdApiNames.AddCol(ResourceControl.LoadResString("R61257", "启用"), 60, MyGrid.CESEnum_GridColEditStyle.GC_EDIT_CHECKBOX, MyGrid.CESEnum_GridColDataType.GC_STRING, DataGridViewContentAlignment.MiddleCenter)
        grdApiNames.AddCol(ResourceControl.LoadResString("R61260", "接口名称"), 200, MyGrid.CESEnum_GridColEditStyle.GC_EDIT_READONLY, MyGrid.CESEnum_GridColDataType.GC_STRING, DataGridViewContentAlignment.MiddleCenter)
        ' Column 2 holds the API key that cmdOk saves; this unnamed column only shows its
        ' localized description.
        grdApiNames.AddCol("", 200, MyGrid.CESEnum_GridColEditStyle.GC_EDIT_READONLY, MyGrid.CESEnum_GridColDataType.GC_STRING, DataGridViewContentAlignment.MiddleCenter)
        '' 加载已有的
        Dim dicApis As New Dictionary(Of String, String)
        dicApis.Add("GetToken", ResourceControl.LoadResString("R61243", "获取access_token"))
        dicApis.Add("GetReportData", ResourceControl.LoadResString("R61244", "获取模板数据"))
        dicApis.Add("GetQryData", ResourceControl.LoadResString("R61261", "获取自定义查询数据"))
        dicApis.Add("NewCase", ResourceControl.LoadResString("R61245", "批量新建表单"))
        dicApis.Add("UpdateCase", ResourceControl.LoadResString("R61246", "批量修改表单"))
        dicApis.Add("DeleteCase", ResourceControl.LoadResString("R61247", "批量删除表单"))
        dicApis.Add("NewCaseByXl", ResourceControl.LoadResString("R61248", "新建表单"))
        dicApis.Add("GetToDoList", ResourceControl.LoadResString("R61249", "查询待办列表"))
        dicApis.Add("GetToDoListByLoginName", ResourceControl.LoadResString("R61250", "按登录名查询待办事项列表"))
        dicApis.Add("GetCanNewCaseTmpListByLoginName", ResourceControl.LoadResString("R61251", "查询某用户可新建表单的模板名称列表"))
        dicApis.Add("AddUser", ResourceControl.LoadResString("R61252", "添加用户"))
        dicApis.Add("UpdateUser", ResourceControl.LoadResString("R61253", "更新用户"))
        dicApis.Add("DeleteUser", ResourceControl.LoadResString("R61254", "删除用户"))
        dicApis.Add("DisableUser", ResourceControl.LoadResString("R61255", "停用用户"))
        dicApis.Add("EnableUser", ResourceControl.LoadResString("R61256", "启用用户"))
        dicApis.Add("AccountVerify", ResourceControl.LoadResString("R61262", "用户验证"))


        ' Matching uses Contains on the split items, so it is exact and case-sensitive; an empty
        ' Names yields one empty item and checks nothing.
        Dim names As New List(Of String)(m_oSetting.Names.Split(","))
        For Each api In dicApis.Keys
            grdApiNames.RowCount += 1
            ' The boolean first value sets the Enable checkbox.
            grdApiNames.SetRow(grdApiNames.RowCount - 1, names.Contains(api), api, dicApis(api))
            If (api = "GetToken") Then ''getToken接口必选，hide select
                ' GetToken is forced on and locked, so cmdOk always saves it into Names.
                Me.grdApiNames.CheckedCell(grdApiNames.RowCount - 1, 1) = True
                Me.grdApiNames.CellReadonly(grdApiNames.RowCount - 1, 1) = True
            End If

        Next
    End Sub
    ''' <summary>
    ''' Offers every template and custom query in a multi-select picker; the chosen rows arrive in
    ''' SearchGrid_OkHandler.
    ''' </summary>
    Private Sub ShowSelWebApiObj()
        Dim c2 As Integer = 1
        Dim modClass2 As Integer = 0
        Dim mgrId2 As Integer = 0
        Dim objs As cBOs = SimpleQry.GetAllBOs(c2, modClass2, mgrId2, CESEnum_objType.ciObj_CRform, CESEnum_objType.ciObj_CustomerSearch)

        Dim dTable As New Data.DataTable
        dTable.Columns.Add(ResourceControl.LoadResString("R63416", "类型"), GetType(String))
        dTable.Columns.Add(ResourceControl.LoadResString("R63417", "名称"), GetType(String))
        ' Same column order as grdWebApiObjs, so the handler can copy columns 1 to 3 straight
        ' across.
        dTable.Columns.Add("objId", GetType(Integer))
        For i As Integer = 0 To objs.Count - 1
            Dim obj As cBO = objs.Item(i)
            Dim dRow As DataRow = dTable.NewRow
            If obj.ObjType = CESEnum_objType.ciObj_CRform Then
                dRow(0) = ResourceControl.LoadResString("R60078", "模板")     ''模板
            ElseIf obj.ObjType = CESEnum_objType.ciObj_CustomerSearch Then
                dRow(0) = ResourceControl.LoadResString("R60079", "自定义查询") ''"自定义查询"
            End If
            dRow(1) = obj.Name
            dRow(2) = obj.ObjId
            dTable.Rows.Add(dRow)
        Next
        Dim frm As New frmPub_SearchGrid
        ' The handler is attached to each new picker instance.
        AddHandler frm.OkHandler, AddressOf SearchGrid_OkHandler
        frm.SetMultiSelect(True)
        frm.ShowAndReturn(dTable, "3")
    End Sub

    ''' <summary>
    ''' Copies checked picker rows into grdWebApiObjs, warning and stopping when none are checked.
    ''' </summary>
    Private Sub SearchGrid_OkHandler(ByVal grd As MyGrid)
        If grd.CheckedRowsCount = 0 Then
            EchoMsg(ResourceControl.LoadResString("R63418", "请选择要添加的模板"))
            Exit Sub
        End If
        For i As Integer = 0 To grd.RowCount - 1
            If Not grd.Checked(i) Then Continue For
            ' FindRow returns -1 when the id is absent; existing ids are skipped so the saved list
            ' never repeats them.
            If Me.grdWebApiObjs.FindRow(3, grd.Text(i, 3)) > -1 Then Continue For ''已存在
            Me.grdWebApiObjs.RowCount += 1
            Me.grdWebApiObjs.SetRow(Me.grdWebApiObjs.RowCount - 1, grd.Text(i, 1), grd.Text(i, 2), grd.Text(i, 3))
        Next
    End Sub

    ''' <summary>
    ''' Fires on every change of Checked, including the assignment in InitWebApi when it differs
    ''' from the current value.
    ''' </summary>
    Private Sub chkEnableWebApi_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkEnableWebApi.CheckedChanged
        Me.txtAppKey.Enabled = chkEnableWebApi.Checked
        Me.txtAppSecret.Enabled = chkEnableWebApi.Checked
        Me.btnCreateKey.Enabled = chkEnableWebApi.Checked
        btnCreateSecret.Enabled = chkEnableWebApi.Checked
        Me.btnCopySecret.Enabled = chkEnableWebApi.Checked
        Me.btnAddWebApiObj.Enabled = chkEnableWebApi.Checked
        Me.btnDelWebApiObj.Enabled = chkEnableWebApi.Checked
        Me.grdWebApiObjs.Enabled = chkEnableWebApi.Checked
        Me.grdApiNames.Enabled = chkEnableWebApi.Checked
    End Sub

    Private Sub btnCreateSecret_Click(sender As System.Object, e As System.EventArgs) Handles btnCreateSecret.Click
        ' Only the text box changes here; m_oSetting.AppSecret is updated in cmdOk, so cancelling
        ' keeps the stored secret.
        Me.txtAppSecret.Text = m_oSetting.CreateAppSecret()
        EchoMsg(ResourceControl.LoadResString("R63419", "AppSecret已更新"))
    End Sub

    Private Sub btnCopySecret_Click(sender As System.Object, e As System.EventArgs) Handles btnCopySecret.Click
        ' Clipboard.SetText does not accept an empty string, so an empty secret copies nothing.
        If String.IsNullOrEmpty(Me.txtAppSecret.Text) Then Exit Sub
        Clipboard.SetText(Me.txtAppSecret.Text)
        EchoMsg(ResourceControl.LoadResString("R63420", "已复制到剪贴板"))
    End Sub

    Private Sub btnAddWebApiObj_Click(sender As System.Object, e As System.EventArgs) Handles btnAddWebApiObj.Click
        ShowSelWebApiObj()
    End Sub

    Private Sub btnDelWebApiObj_Click(sender As System.Object, e As System.EventArgs) Handles btnDelWebApiObj.Click
        ' Walking backwards keeps the indexes of the rows not yet visited valid after each
        ' RemoveAt.
        For i As Integer = Me.grdWebApiObjs.RowCount - 1 To 0 Step -1
            If Me.grdWebApiObjs.Checked(i) Then
                Me.grdWebApiObjs.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cmdOk_Click(sender As System.Object, e As System.EventArgs) Handles cmdOk.Click
        m_oSetting.KeyName = txtKeyName.Text
        m_oSetting.Enable = chkEnableWebApi.Checked
        m_oSetting.AppKey = txtAppKey.Text
        m_oSetting.AppSecret = txtAppSecret.Text
        ' The list is cleared and rebuilt from the grid, so rows deleted in the dialog drop out.
        m_oSetting.AllowObjIds = ""
        For i As Integer = 0 To Me.grdWebApiObjs.RowCount - 1
            PubFunc.AppItemToList(Me.grdWebApiObjs.Text(i, 3), m_oSetting.AllowObjIds, ",")
        Next
        m_oSetting.Names = ""
        For i As Integer = 0 To Me.grdApiNames.RowCount - 1
            ' The checkbox cell is read as text, so only the string "True" counts as enabled.
            If (grdApiNames.Text(i, 1) = "True") Then
                PubFunc.AppItemToList(grdApiNames.Text(i, 2), m_oSetting.Names, ",")
            End If

        Next
        Dim repo As New ESWebApiSettingRepo
        repo.Connect(g_newConnState)
        ' On failure the error is shown and the dialog stays open with the edits intact for
        ' another attempt.
        If Not repo.Save(m_oSetting) Then
            EchoError(repo.ErrNumber, repo.ErrDescription, "", True)
            Exit Sub
        Else

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Checks only when the API is enabled; the key is tested before the secret, so at most one
    ''' message appears.
    ''' </summary>
    Private Function Valid() As Boolean
        If chkEnableWebApi.Checked Then
            If Me.txtAppKey.Text = "" Then
                EchoMsg(ResourceControl.LoadResString("R63414", "请生成AppKey"), Me.Text)

            ElseIf Me.txtAppSecret.Text = "" Then
                EchoMsg(ResourceControl.LoadResString("R63415", "请生成AppSecret"), Me.Text)

            End If
        End If
    End Function

    Private Sub btnCreateKey_Click(sender As System.Object, e As System.EventArgs) Handles btnCreateKey.Click
        ' Like the secret button, this changes only the text box until cmdOk copies it into
        ' m_oSetting.
        Me.txtAppKey.Text = m_oSetting.CreateAppKey()
    End Sub
End Class
End Namespace
