' Edits one Web API definition in a modal dialog: its name, URL, class, and raw request and
' response sample text, plus the tables and fields parsed from that text. ShowAndReturn resolves
' the class name and opens the dialog. The Load handler connects the repository, builds the four
' grids and, when a name was given, loads the stored definition into m_oESWebApi. Each side
' (request on tab page 0, response on any other page) is a two-step wizard. Next parses the text
' into tables on m_oESWebApi and fills the grids, and grid edits are copied back by SaveTabs and
' SaveFlds, keyed by m_sTabPathBeforeChg. OK copies the grids back, validates, checks uniqueness
' and then adds or updates; m_bLoading mutes event handlers while code fills controls.
Imports ESCore

Namespace FenvaVex
Public Class frmAdm_WebApi
    Inherits BaseDialogForm

    ''' <summary>
    ''' Name of the API being edited; empty means a new one. Load reads it to decide whether to
    ''' fetch a stored record, OK uses it to choose Add or Update, and after a save it holds the
    ''' saved name that ShowAndReturn passes back.
    ''' </summary>
    Private m_sName As String
    ''' <summary>
    ''' The in-memory definition being edited. Load replaces it with the repository result,
    ''' JsonValueTraverse rebuilds its tabs and fields, and SaveTabs/SaveFlds write grid edits into
    ''' those objects before Valid and the save read them.
    ''' </summary>
    Private m_oESWebApi As New ESWebApi
    Private m_oESWebApiRepo As New ESWebApiRepo
    ''' <summary>
    ''' Zero means no class. It is passed ByRef to the class picker and stored into ClassId on save.
    ''' </summary>
    Private m_iClassId As Integer

    Private m_sClassName As String
    ''' <summary>
    ''' Set when the class picker reports that a new class was created. It is copied to the caller's
    ''' addNew whether the dialog ends with OK or Cancel.
    ''' </summary>
    Private m_bAddNew As Boolean = False
    ''' <summary>
    ''' Written by SelFile on its worker thread; it is left empty when the file dialog is cancelled,
    ''' so ReadFile is skipped.
    ''' </summary>
    Private m_sFileName As String
    ''' <summary>
    ''' True while code fills text boxes and grids, so the TextChanged, page-switch and selection
    ''' handlers return at once instead of marking data unparsed or saving fields into the wrong
    ''' tab.
    ''' </summary>
    Private m_bLoading As Boolean
    ''' <summary>
    ''' Both flags start True so OK is usable on an untouched dialog. A text edit clears the flag
    ''' for that side, and a successful Next sets it again.
    ''' </summary>
    Private m_bRequestDataParsed As Boolean = True
    Private m_bResponseDataParsed As Boolean = True
    ''' <summary>
    ''' TabPath of the tab whose fields are currently in a field grid. SaveFlds writes the grid rows
    ''' into this tab, so it must be updated only after the old fields are saved and the new ones
    ''' shown. It is shared by both sides.
    ''' </summary>
    Private m_sTabPathBeforeChg As String

    ''' <summary>
    ''' Data domains loaded once at startup. SaveFlds looks up the chosen type name here to copy the
    ''' base type, inner type and length onto each field.
    ''' </summary>
    Private m_oDDs As New ESDataDomains
    ''' <summary>
    ''' Combo items for the type column of both field grids. It holds string-enum domains, timestamp
    ''' domains and number domains, and leaves out identity domains.
    ''' </summary>
    Private m_arrFldType As New ArrayList
    ''' <summary>
    ''' Index into m_arrFldType of the first string domain offered; zero also when none was found.
    ''' </summary>
    Private m_iFirstStringIdx As Integer = 0

    ''' <summary>
    ''' Column indexes for grdRequestTab, in the same order as its AddCol calls in Init_Page. They
    ''' are passed to the grid's Text and SetDropDown, so reordering the columns means renumbering
    ''' these.
    ''' </summary>
    Private Enum CESEnum_RequestTab
        ApiTId = 1
        TabName = 2
        TabPath = 3
        TabType = 4
        TabTypeName = 5
    End Enum

    ''' <summary>
    ''' Column indexes for grdRequestFld. grdRequestFld_CellValueChanged compares DataType directly
    ''' with e.ColumnIndex.
    ''' </summary>
    Private Enum CESEnum_RequestFld
        ApiFId = 1
        FldName = 2
        FldPath = 3
        DataType = 4
        DefaultVal = 5
    End Enum

    ''' <summary>
    ''' Adds DtId at 6; SaveTabs reads that column back with CInt, so every response tab row needs a
    ''' numeric value there.
    ''' </summary>
    Private Enum CESEnum_ResponseTab
        ApiTId = 1
        TabName = 2
        TabPath = 3
        TabType = 4
        TabTypeName = 5
        DtId = 6
    End Enum

    ''' <summary>
    ''' The SuccCode column is shown only while the selected response tab has TabType 0, as set in
    ''' grdResponseTab_SelectionChanged.
    ''' </summary>
    Private Enum CESEnum_ResponseFld
        ApiFId = 1
        FldName = 2
        FldPath = 3
        DataType = 4
        SuccCode = 5
        IsShow = 6
    End Enum

    ''' <summary>
    ''' The class name is resolved before the modal loop so txtStdClass shows it from the start.
    ''' name is written back only on OK, while addNew is always written. For example, opening
    ''' "Orders" and pressing Cancel leaves name as "Orders", but addNew can still be True.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef name As String, ByVal classId As Integer, Optional ByRef addNew As Boolean = False) As DialogResult
        m_sName = name
        m_iClassId = classId
        ' A classId of 0 skips the lookup and shows a blank class.
        If m_iClassId <> 0 Then
            Dim oRepo As New ESWebApiClassRepo
            Dim oCls As New ESWebApiClassItem
            ' A separate class repository is connected only for this one lookup.
            oRepo.Connect(ModUIPubDef.g_newConnState, "", "")
            oCls = oRepo.GetOne(m_iClassId)
            m_sClassName = oCls.FullName
        Else
            m_sClassName = ""
        End If
        txtStdClass.Text = m_sClassName

        ShowDialog()

        ShowAndReturn = DialogResult
        If DialogResult = Windows.Forms.DialogResult.OK Then
            name = m_sName
        End If
        addNew = m_bAddNew
    End Function

    Private Sub frmAdm_WebApi_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Dim ex As Exception
        m_bLoading = True
        Try
            ' The repository must be connected before GetOne here and before CheckUnique, Add and
            ' Update in btnOK_Click.
            m_oESWebApiRepo.Connect(ModUIPubDef.g_newConnState, "", "")
            ' Init_Page runs before any data is shown because ShowRequestFld and ShowResponseFld
            ' read m_arrFldType and need the grid columns in place.
            Init_Page()

            If m_sName <> "" Then
                txtName.Text = m_sName
                ' The name is trimmed before lookup, and the result replaces the empty object
                ' created with the field.
                m_oESWebApi = m_oESWebApiRepo.GetOne(Trim(m_sName))
                With m_oESWebApi
                    txtApiUrl.Text = .ApiUrl
                    rtxRequest.Text = .RequestData
                    rtxResponse.Text = .ResponseData
                    chkOtherCanUpd.Checked = .OtherCanDesign
                    chkDataSource.Checked = .IsDataSource
                    ' Data source can be chosen only when the response tables include a SimpleTab;
                    ' DoNext applies the same rule after a new parse.
                    chkDataSource.Enabled = (.ResponseTabs.SimpleTab IsNot Nothing)
                End With

                ' False means the grids show the stored tables without writing fields back,
                ' because the stored fields already carry their types.
                ShowRequestTab(False)
                ShowResponseTab(False)
            End If

        Catch ex
            EchoError(ex, -1, "", 0)
        End Try
        ' Cleared even after an error so the handlers work for user actions.
        m_bLoading = False
    End Sub

    ''' <summary>
    ''' Builds the column layout of all four grids. Columns of width 0 carry ids, type codes and
    ''' other values that the code reads back but the user does not see. It ends on step 1 of the
    ''' selected side.
    ''' </summary>
    Private Sub Init_Page()
        ' Must run before SetDropDown below, which binds the type combo columns to m_arrFldType.
        InitGrdFld_SetDataTypeCbo()

        With grdRequestTab
            .ClearCols()
            .AddCol("ApiTId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridNone, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("85614", "名称"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridEdit, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("85615", "路径"), 360, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridNone, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol("TabType", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridNone, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("85616", "类型"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridNone, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)

            .RowCount = 0
        End With

        With grdRequestFld
            .ClearCols()
            .AddCol("ApiFId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridNone, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("85614", "名称"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridEdit, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("85615", "路径"), 240, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridNone, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("85616", "类型"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridCombo, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("85617", "默认值"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridEdit, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)

            .RowCount = 0
            .SetDropDown(CESEnum_RequestFld.DataType, m_arrFldType)
            ' Row check boxes let the CellValueChanged handlers copy one chosen type to every
            ' checked row.
            .ChkMultiSelect = True
        End With

        With grdResponseTab
            .ClearCols()
            .AddCol("ApiTId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridNone, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("85614", "名称"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridEdit, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("85615", "路径"), 360, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridNone, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol("TabType", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridNone, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("85616", "类型"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridNone, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol("DtId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridNone, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)

            .RowCount = 0
        End With

        With grdResponseFld
            .ClearCols()
            .AddCol("ApiFId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridNone, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("85614", "名称"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridEdit, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("85615", "路径"), 200, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridNone, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("85616", "类型"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridCombo, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("85618", "成功返回码"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridEdit, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("85619", "是否展示项"), 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.Const_GridCheck, Ocx11.MyGrid.CESEnum_GridColDataType.Const_GridText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)

            .RowCount = 0

            .SetDropDown(CESEnum_ResponseFld.DataType, m_arrFldType)
            .ChkMultiSelect = True
        End With

        ' ChangeState changes only the panels of the currently selected page; the other side keeps
        ' its designer state.
        ChangeState(1)
    End Sub

    ''' <summary>
    ''' Fills m_arrFldType from the data domains and records where the first string domain sits. If
    ''' loading the domains fails, the error is shown and the list stays empty.
    ''' </summary>
    Private Sub InitGrdFld_SetDataTypeCbo()
        Try
            m_oDDs = SimpleQry.GetDataDomains()
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
            Exit Sub
        End Try
        Dim oDD As ESDataDomain
        Dim i As Integer
        Dim bStrFound As Boolean = False

        ' Example: domains Id (identity), Amount (number), Code (string enum) and Memo (string
        ' enum) give the list Amount, Code, Memo, with m_iFirstStringIdx = 1.
        For i = 0 To m_oDDs.Count - 1
            oDD = m_oDDs(i)
            If oDD.IsIdentity Then
                Continue For
            End If
            If (oDD.BaseType = CESEnum_BaseType.Const_TypeString AndAlso oDD.LocType = CESEnum_LocType.Const_StringEnum) OrElse _
                oDD.BaseType = CESEnum_BaseType.Const_TypeTimestamp OrElse oDD.BaseType = CESEnum_BaseType.const_TypeNumber Then
                m_arrFldType.Add(New Ocx11.CboItem(oDD.Name, oDD.Name))
                ' Only the first string domain is recorded; later ones leave the index alone.
                If oDD.BaseType = CESEnum_BaseType.Const_TypeString AndAlso Not bStrFound Then
                    m_iFirstStringIdx = m_arrFldType.Count - 1
                    bStrFound = True
                End If
            End If
        Next
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs its checks in order and stops at the first failure, showing a message and returning
    ''' False. It checks the tables and fields on m_oESWebApi, so SaveTabs and SaveFlds must run
    ''' first, as btnOK_Click does.
    ''' </summary>
    Private Function Valid() As Boolean
        Dim bHasSuccCode As Boolean
        Dim sNames As String
        Dim sError As String
        ' The name is checked empty after ClearSpecChar, but the dot test below looks at the raw
        ' text.
        If PubFunc.ClearSpecChar(txtName.Text) = "" Then
            EchoError(-1, ResourceControl.LoadResString("85620", "请输入WebApi名称"), "", True, 0)
            Return False
        End If
        If String.IsNullOrEmpty(txtApiUrl.Text) Then
            EchoError(-1, ResourceControl.LoadResString("85621", "请输入请求地址"), "", True, 0)
            Return False
        End If
        If String.IsNullOrEmpty(rtxRequest.Text) Then
            EchoError(-1, ResourceControl.LoadResString("85622", "请输入请求数据格式"), "", True, 0)
            Return False
        End If
        ' grdRequestFld holds only the fields of the request table currently selected, so this
        ' checks that table, not the whole request.
        If grdRequestFld.RowCount = 0 Then
            EchoError(-1, ResourceControl.LoadResString("85623", "请求数据格式不包含任何字段，请确认请求数据格式是否正确"), "", True, 0)
            Return False
        End If
        If txtName.Text.Contains(".") Then
            EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85624", "WebApi名称中不能包含 @"), New Object() {"."}), "", True, 0)
            Return False
        End If

        ' sNames collects table names from both sides and is not reset before the response loop. A
        ' response table therefore cannot reuse a request table's name; for example, "data" on
        ' both sides fails as a duplicate.
        sNames = ""
        For Each tab As ESWebApiTab In m_oESWebApi.RequestTabs
            If String.IsNullOrEmpty(tab.TabName) Then
                EchoError(-1, ResourceControl.LoadResString("85625", "请输入数据结构名称"), "", True, 0)
                Return False
            End If
            If tab.TabName.Length > 50 Then
                EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85626", "名称 @ 的长度不能大于 @"), New Object() {tab.TabName, 50}), "", True, 0)
                Return False
            End If
            If ItemExists(tab.TabName, sNames, ",") Then
                EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85627", "名称 @ 重复"), New Object() {tab.TabName}), "", True, 0)
                Return False
            End If
            AppItemToList(tab.TabName, sNames, ",", False)


            ' sError is reused here as the list of field names for one table. It is reset per
            ' table, so field names need to be unique only within a table.
            sError = ""
            For Each oFld In tab.Flds
                If String.IsNullOrEmpty(oFld.FldName) Then
                    EchoError(-1, ResourceControl.LoadResString("85625", "请输入数据结构名称"), "", True, 0)
                    Return False
                End If
                If oFld.FldName.Length > 50 Then
                    EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85626", "名称 @ 的长度不能大于 @"), New Object() {oFld.FldName, 50}), "", True, 0)
                    Return False
                End If
                If ItemExists(oFld.FldName, sError, ",") Then
                    EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85627", "名称 @ 重复"), New Object() {oFld.FldName}), "", True, 0)
                    Return False
                End If
                AppItemToList(oFld.FldName, sError, ",", False)

                ' The 200-character default-value limit applies only to request fields.
                If oFld.DefaultVal.Length > 200 Then
                    EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85628", "默认值 @ 的长度不能大于 @"), New Object() {oFld.DefaultVal, 200}), "", True, 0)
                    Return False
                End If
            Next
        Next

        sError = ""
        For Each tab As ESWebApiTab In m_oESWebApi.ResponseTabs
            If String.IsNullOrEmpty(tab.TabName) Then
                EchoError(-1, ResourceControl.LoadResString("85625", "请输入数据结构名称"), "", True, 0)
                Return False
            End If
            If tab.TabName.Length > 50 Then
                EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85626", "名称 @ 的长度不能大于 @"), New Object() {tab.TabName, 50}), "", True, 0)
                Return False
            End If
            If ItemExists(tab.TabName, sNames, ",") Then
                EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85627", "名称 @ 重复"), New Object() {tab.TabName}), "", True, 0)
                Return False
            End If
            AppItemToList(tab.TabName, sNames, ",", False)


            sError = ""
            For Each oFld In tab.Flds
                If String.IsNullOrEmpty(oFld.FldName) Then
                    EchoError(-1, ResourceControl.LoadResString("85625", "请输入数据结构名称"), "", True, 0)
                    Return False
                End If
                If oFld.FldName.Length > 50 Then
                    EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85626", "名称 @ 的长度不能大于 @"), New Object() {oFld.FldName, 50}), "", True, 0)
                    Return False
                End If
                If ItemExists(oFld.FldName, sError, ",") Then
                    EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85627", "名称 @ 重复"), New Object() {oFld.FldName}), "", True, 0)
                    Return False
                End If
                AppItemToList(oFld.FldName, sError, ",", False)

                ' bHasSuccCode carries across all response tables, so only one field on the whole
                ' response side may have a success code. For example, "0" in one table and "200"
                ' in another fails at the second.
                If bHasSuccCode AndAlso (Not String.IsNullOrEmpty(oFld.SuccCode)) Then
                    EchoError(-1, ResourceControl.LoadResString("85629", "只能有一个字段设置成功返回码"), "", True, 0)
                    Return False
                End If
                If (Not String.IsNullOrEmpty(oFld.SuccCode)) Then
                    bHasSuccCode = True
                End If
            Next
        Next
        ' If any response table exists, exactly one success code is required. A response side with
        ' no tables passes.
        If m_oESWebApi.ResponseTabs.Count > 0 AndAlso (Not bHasSuccCode) Then
            EchoError(-1, ResourceControl.LoadResString("85630", "请设置成功返回码"), "", True, 0)
            Return False
        End If

        Return True
    End Function

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        Dim sError As String
        Dim ex As Exception
        Try
            ' SaveTabs copies table names from both table grids. SaveFlds copies only the field
            ' grid of the visible side; the other side's fields were saved when its page or table
            ' selection was left.
            SaveTabs()
            SaveFlds(CurrIsRequest)

            If Not Valid() Then
                Exit Sub
            End If

            sError = ""
            With m_oESWebApi
                .Name = PubFunc.ClearSpecChar(txtName.Text)
                .ClassId = m_iClassId
                .ApiUrl = txtApiUrl.Text
                .OtherCanDesign = chkOtherCanUpd.Checked
                ' Saved as True only while the checkbox is enabled, so a stale check is dropped
                ' when the response has no SimpleTab.
                .IsDataSource = chkDataSource.Checked AndAlso chkDataSource.Enabled
            End With

            ' CheckUnique fills sError with the message shown when the definition is not unique.
            If Not m_oESWebApiRepo.CheckUnique(m_oESWebApi, sError) Then
                EchoError(-1, sError, "", True, 0)
                Exit Sub
            End If

            ' The choice follows the name the dialog was opened with, not the text box, so
            ' renaming an existing API goes through Update.
            If m_sName = "" Then
                If Not m_oESWebApiRepo.Add(m_oESWebApi, False) Then
                    EchoError(m_oESWebApiRepo.ErrInfo, 0)
                    Exit Sub
                End If
            Else
                If Not m_oESWebApiRepo.Update(m_oESWebApi) Then
                    EchoError(m_oESWebApiRepo.ErrInfo, 0)
                    Exit Sub
                End If
            End If

            ' Kept so ShowAndReturn can hand the saved, cleaned name back to the caller.
            m_sName = m_oESWebApi.Name
            DialogResult = System.Windows.Forms.DialogResult.OK

            Me.Close()
        Catch ex
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub btnFileRequest_Click(sender As System.Object, e As System.EventArgs) Handles btnFileRequest.Click
        SelectFile()
    End Sub

    Private Sub btnFileResponse_Click(sender As System.Object, e As System.EventArgs) Handles btnFileResponse.Click
        SelectFile()
    End Sub

    ''' <summary>
    ''' The file dialog runs on a separate STA thread, since common dialogs need a single-threaded
    ''' apartment. Join blocks the UI thread until the dialog closes and m_sFileName is set.
    ''' </summary>
    Private Sub SelectFile()
        Dim oThread As New System.Threading.Thread(AddressOf SelFile)
        oThread.SetApartmentState(System.Threading.ApartmentState.STA)
        oThread.Start()
        oThread.Join()
        ''需要线程同步,保证oThread.Join()语句执行之后，才执行下面的语句 ReadFile()
        ''否则，窗体可能没有关闭的时候，已经执行了ReadFile()

        If m_sFileName <> "" Then
            ReadFile()
        End If
    End Sub

    ''' <summary>
    ''' Offers only .txt files that exist. A cancel clears m_sFileName so the previous choice is not
    ''' read again.
    ''' </summary>
    Private Sub SelFile()
        Dim oDlg As New OpenFileDialog
        oDlg.Filter = "(*.txt)|*.txt"
        oDlg.CheckFileExists = True
        If oDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            m_sFileName = oDlg.FileName
        Else
            m_sFileName = ""
        End If
    End Sub

    ''' <summary>
    ''' Reads the whole file into the raw-text box of the visible side. This raises TextChanged,
    ''' which marks that side unparsed and disables OK until Next parses it.
    ''' </summary>
    Private Sub ReadFile()
        Dim sFile As IO.StreamReader = Nothing
        Dim sContene As String
        Try
            sFile = IO.File.OpenText(m_sFileName)
            sContene = sFile.ReadToEnd
            If CurrIsRequest() Then
                rtxRequest.Text = sContene
            Else
                rtxResponse.Text = sContene
            End If
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        Finally
            ' Errors while closing the reader are ignored so they do not hide a read error already
            ' shown.
            Try
                If sFile IsNot Nothing Then
                    sFile.Close()
                End If
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Page 0 is the request side; any other page counts as the response side.
    ''' </summary>
    Private Function CurrIsRequest()
        Return (SSTab1.SelectedIndex = 0)
    End Function

    ''' <summary>
    ''' Step 1 shows the raw-text panel with Prev disabled; step 2 shows the table and field panels
    ''' with Next disabled. Other values change nothing.
    ''' </summary>
    Private Sub ChangeState(_step As Integer)
        If CurrIsRequest() Then
            If _step = 1 Then
                pnlRequestTab.Visible = False
                pnlRequestData.Visible = True
                btnRequestPrev.Enabled = False
                btnRequestNext.Enabled = True
            ElseIf _step = 2 Then
                pnlRequestTab.Visible = True
                pnlRequestData.Visible = False
                btnRequestPrev.Enabled = True
                btnRequestNext.Enabled = False
            End If
        Else
            If _step = 1 Then
                pnlResponseTab.Visible = False
                pnlResponseData.Visible = True
                btnResponsePrev.Enabled = False
                btnResponseNext.Enabled = True
            ElseIf _step = 2 Then
                pnlResponseTab.Visible = True
                pnlResponseData.Visible = False
                btnResponsePrev.Enabled = True
                btnResponseNext.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the request table grid with m_bLoading set. With needInitFld True (after a fresh
    ''' parse), each table is selected in turn, its fields are shown and then saved back. Every
    ''' field thereby gets the default type and its domain attributes, not just the table the user
    ''' later opens. It ends with row 0 selected.
    ''' </summary>
    Private Sub ShowRequestTab(Optional needInitFld As Boolean = False)
        Dim i As Integer
        m_bLoading = True
        With grdRequestTab
            .RowCount = 0
            ' With no tables, the field grid is cleared as well, and the flag is reset before the
            ' early exit.
            If m_oESWebApi.RequestTabs.Count = 0 Then
                grdRequestFld.RowCount = 0
                m_bLoading = False
                Exit Sub
            End If

            .RowCount = m_oESWebApi.RequestTabs.Count
            For Each oItem In m_oESWebApi.RequestTabs
                .SetRow(i, New Object() {oItem.ApiTId, oItem.TabName, oItem.TabPath, oItem.TabType, oItem.TabTypeName})
                If needInitFld Then
                    ' Selecting a row raises SelectionChanged, but that handler returns early
                    ' because m_bLoading is set.
                    grdRequestTab.SelectedRow(i)
                    m_sTabPathBeforeChg = grdRequestTab.Text(i, CESEnum_RequestTab.TabPath)
                    ShowRequestFld()
                    SaveFlds(True)
                End If
                i = i + 1
            Next
            ' Row 0 and m_sTabPathBeforeChg are brought back into step so the next SaveFlds
            ' targets the table whose fields are shown.
            grdRequestTab.SelectedRow(0)
            m_sTabPathBeforeChg = grdRequestTab.Text(0, CESEnum_RequestTab.TabPath)
            ShowRequestFld()
        End With
        m_bLoading = False
    End Sub

    ''' <summary>
    ''' Finds the table by the TabPath in the current row and lists its fields. Any error jumps to
    ''' HError and ends silently, which can leave the grid partly filled.
    ''' </summary>
    Private Sub ShowRequestFld()
        On Error GoTo HError

        Dim i As Integer
        Dim oTab As ESWebApiTab
        grdRequestFld.RowCount = 0
        If m_oESWebApi.RequestTabs.Count = 0 Then Exit Sub
        If grdRequestTab.RowCount = 0 Then Exit Sub

        oTab = m_oESWebApi.RequestTabs.GetTabByPath(grdRequestTab.Text(grdRequestTab.CurrentRowIndex, CESEnum_RequestTab.TabPath))
        If oTab Is Nothing Then Exit Sub

        With grdRequestFld
            .RowCount = oTab.Flds.Count

            For Each oFld In oTab.Flds
                ' A blank type shows as the first string domain. For example, DataType "  " with
                ' list Amount, Code and index 1 shows "Code".
                grdRequestFld.SetRow(i, New Object() {oFld.ApiFId, oFld.FldName, oFld.FldPath, IIf(Trim(oFld.DataType) = "", CType(m_arrFldType.Item(m_iFirstStringIdx), Ocx11.CboItem).Item, Trim(oFld.DataType)), oFld.DefaultVal})
                i = i + 1
            Next
        End With

        Exit Sub
HError:
    End Sub

    ''' <summary>
    ''' Mirrors ShowRequestTab for the response side, also filling the DtId column.
    ''' </summary>
    Private Sub ShowResponseTab(Optional needInitFld As Boolean = False)
        Dim i As Integer
        m_bLoading = True
        With grdResponseTab
            .RowCount = 0
            If m_oESWebApi.ResponseTabs.Count = 0 Then
                grdResponseFld.RowCount = 0
                m_bLoading = False
                Exit Sub
            End If

            .RowCount = m_oESWebApi.ResponseTabs.Count
            For Each oItem In m_oESWebApi.ResponseTabs
                .SetRow(i, New Object() {oItem.ApiTId, oItem.TabName, oItem.TabPath, oItem.TabType, oItem.TabTypeName, oItem.DtId})
                If needInitFld Then
                    grdResponseTab.SelectedRow(i)
                    m_sTabPathBeforeChg = grdResponseTab.Text(i, CESEnum_ResponseTab.TabPath)
                    ShowResponseFld()
                    SaveFlds(False)
                End If
                i = i + 1
            Next
            grdResponseTab.SelectedRow(0)
            m_sTabPathBeforeChg = grdResponseTab.Text(0, CESEnum_ResponseTab.TabPath)
            ShowResponseFld()
        End With
        m_bLoading = False
    End Sub

    ''' <summary>
    ''' Mirrors ShowRequestFld, also showing the success code and the show flag of each field.
    ''' </summary>
    Private Sub ShowResponseFld()
        On Error GoTo HError

        Dim i As Integer
        Dim oTab As ESWebApiTab

        grdResponseFld.RowCount = 0
        If m_oESWebApi.ResponseTabs.Count = 0 Then Exit Sub
        If grdResponseTab.RowCount = 0 Then Exit Sub

        oTab = m_oESWebApi.ResponseTabs.GetTabByPath(grdResponseTab.Text(grdResponseTab.CurrentRowIndex, CESEnum_ResponseTab.TabPath))
        If oTab Is Nothing Then Exit Sub

        With grdResponseFld
            .RowCount = oTab.Flds.Count

            For Each oFld In oTab.Flds
                grdResponseFld.SetRow(i, New Object() {oFld.ApiFId, oFld.FldName, oFld.FldPath, IIf(Trim(oFld.DataType) = "", CType(m_arrFldType.Item(m_iFirstStringIdx), Ocx11.CboItem).Item, Trim(oFld.DataType)), oFld.SuccCode, oFld.IsShow})
                i = i + 1
            Next
        End With

        Exit Sub
HError:
    End Sub

    ''' <summary>
    ''' Goes back to the raw text without touching the parsed tables or grid edits.
    ''' </summary>
    Private Sub btnRequestPrev_Click(sender As System.Object, e As System.EventArgs) Handles btnRequestPrev.Click
        ChangeState(1)
    End Sub

    Private Sub btnRequestNext_Click(sender As System.Object, e As System.EventArgs) Handles btnRequestNext.Click
        DoNext()
    End Sub

    Private Sub btnResponsePrev_Click(sender As System.Object, e As System.EventArgs) Handles btnResponsePrev.Click
        ChangeState(1)
    End Sub

    Private Sub btnResponseNext_Click(sender As System.Object, e As System.EventArgs) Handles btnResponseNext.Click
        DoNext()
    End Sub

    ''' <summary>
    ''' A side is parsed only when its text differs from the data already stored on m_oESWebApi.
    ''' Unchanged text keeps the existing tables and any grid edits; for example, reopening a stored
    ''' API and pressing Next re-parses nothing.
    ''' </summary>
    Private Sub DoNext()
        If PubFunc.ClearSpecChar(txtName.Text) = "" Then
            EchoError(-1, ResourceControl.LoadResString("85620", "请输入WebApi名称"), "", True, 0)
            Exit Sub
        End If
        m_oESWebApi.Name = PubFunc.ClearSpecChar(txtName.Text)

        If CurrIsRequest() Then
            If String.IsNullOrEmpty(rtxRequest.Text) Then
                EchoError(-1, ResourceControl.LoadResString("85622", "请输入请求数据格式"), "", True, 0)
                Exit Sub
            End If
            ' On a parse failure, ErrInfo is shown and the wizard stays on step 1. On success, the
            ' rebuilt tables are shown with needInitFld True so every field is typed.
            If rtxRequest.Text <> m_oESWebApi.RequestData Then
                If Not m_oESWebApi.JsonValueTraverse(rtxRequest.Text, True) Then
                    EchoError(m_oESWebApi.ErrInfo, 0)
                    Exit Sub
                End If
                ShowRequestTab(True)
            End If
            ' Set even when nothing was re-parsed, which re-enables OK after an edit that restored
            ' the original text.
            m_bRequestDataParsed = True
        Else
            ' Unlike the request side, an empty response text is not rejected here.
            If rtxResponse.Text <> m_oESWebApi.ResponseData Then
                If Not m_oESWebApi.JsonValueTraverse(rtxResponse.Text, False) Then
                    EchoError(m_oESWebApi.ErrInfo, 0)
                    Exit Sub
                End If
                ShowResponseTab(True)
            End If
            m_bResponseDataParsed = True
            ' Rechecked after each response step, and the check is cleared when data source is no
            ' longer possible.
            chkDataSource.Enabled = (m_oESWebApi.ResponseTabs.SimpleTab IsNot Nothing)
            If Not chkDataSource.Enabled Then
                chkDataSource.Checked = False
            End If
        End If

        ChangeSaveState()
        ChangeState(2)
    End Sub

    ''' <summary>
    ''' Any edit not made during loading disables OK until Next parses the request again.
    ''' </summary>
    Private Sub rtxRequest_TextChanged(sender As System.Object, e As System.EventArgs) Handles rtxRequest.TextChanged
        If m_bLoading Then
            Exit Sub
        End If

        m_bRequestDataParsed = False

        ChangeSaveState()
    End Sub

    Private Sub rtxResponse_TextChanged(sender As System.Object, e As System.EventArgs) Handles rtxResponse.TextChanged
        If m_bLoading Then
            Exit Sub
        End If

        m_bResponseDataParsed = False

        ChangeSaveState()
    End Sub

    ''' <summary>
    ''' OK needs both sides parsed since their last edit.
    ''' </summary>
    Private Sub ChangeSaveState()
        btnOK.Enabled = (m_bRequestDataParsed AndAlso m_bResponseDataParsed)
    End Sub

    ''' <summary>
    ''' Copies edited table names, and on the response side the DtId column, into the table objects
    ''' found by each row's TabPath. Each row's path must exist in the matching collection.
    ''' </summary>
    Private Sub SaveTabs()
        Dim i, iCount As Integer
        Dim oTab As ESWebApiTab
        iCount = grdRequestTab.RowCount
        If iCount > 0 Then
            For i = 0 To iCount - 1
                oTab = m_oESWebApi.RequestTabs.GetTabByPath(grdRequestTab.Text(i, CESEnum_RequestTab.TabPath))
                oTab.TabName = PubFunc.ClearSpecChar(grdRequestTab.Text(i, CESEnum_RequestTab.TabName))
            Next
        End If

        iCount = grdResponseTab.RowCount
        If iCount > 0 Then
            For i = 0 To iCount - 1
                oTab = m_oESWebApi.ResponseTabs.GetTabByPath(grdResponseTab.Text(i, CESEnum_ResponseTab.TabPath))
                oTab.TabName = PubFunc.ClearSpecChar(grdResponseTab.Text(i, CESEnum_ResponseTab.TabName))
                oTab.DtId = CInt(grdResponseTab.Text(i, CESEnum_ResponseTab.DtId))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes the field grid of one side into the table named by m_sTabPathBeforeChg, not the
    ''' selected row, so callers must save before updating that path. Each row finds its field by
    ''' path and its domain by the chosen type name, then copies the type, domain attributes and
    ''' name. Any error ends the sub and leaves later rows unsaved.
    ''' </summary>
    Private Sub SaveFlds(isRequest As Boolean)
        On Error GoTo HError

        Dim i As Integer
        Dim oTab As ESWebApiTab
        Dim oFld As ESWebApiFld
        Dim oDD As ESDataDomain
        ' No path means no field list has been shown yet.
        If String.IsNullOrEmpty(m_sTabPathBeforeChg) Then
            Exit Sub
        End If
        If isRequest Then
            If grdRequestTab.RowCount = 0 Then Exit Sub
            If m_oESWebApi.RequestTabs.Count = 0 Then Exit Sub

            oTab = m_oESWebApi.RequestTabs.GetTabByPath(m_sTabPathBeforeChg)
            If oTab Is Nothing Then Exit Sub

            For i = 0 To grdRequestFld.RowCount - 1
                oFld = oTab.Flds.GetFldByPath(grdRequestFld.Text(i, CESEnum_RequestFld.FldPath))
                oDD = m_oDDs.Item(grdRequestFld.Text(i, CESEnum_RequestFld.DataType))
                oFld.DataType = grdRequestFld.Text(i, CESEnum_RequestFld.DataType)
                oFld.BaseType = oDD.BaseType
                oFld.InnerType = oDD.InnerType
                oFld.L = oDD.DataLen
                oFld.DefaultVal = grdRequestFld.Text(i, CESEnum_RequestFld.DefaultVal)
                oFld.FldName = PubFunc.ClearSpecChar(grdRequestFld.Text(i, CESEnum_RequestFld.FldName))
            Next
        Else
            If grdResponseTab.RowCount = 0 Then Exit Sub
            If m_oESWebApi.ResponseTabs.Count = 0 Then Exit Sub

            oTab = m_oESWebApi.ResponseTabs.GetTabByPath(m_sTabPathBeforeChg)
            If oTab Is Nothing Then Exit Sub

            For i = 0 To grdResponseFld.RowCount - 1
                oFld = oTab.Flds.GetFldByPath(grdResponseFld.Text(i, CESEnum_ResponseFld.FldPath))
                oDD = m_oDDs.Item(grdResponseFld.Text(i, CESEnum_ResponseFld.DataType))
                oFld.DataType = grdResponseFld.Text(i, CESEnum_ResponseFld.DataType)
                oFld.BaseType = oDD.BaseType
                oFld.InnerType = oDD.InnerType
                oFld.L = oDD.DataLen
                oFld.IsShow = CBool(grdResponseFld.Text(i, CESEnum_ResponseFld.IsShow))
                oFld.FldName = PubFunc.ClearSpecChar(grdResponseFld.Text(i, CESEnum_ResponseFld.FldName))
                oFld.SuccCode = grdResponseFld.Text(i, CESEnum_ResponseFld.SuccCode)
            Next
        End If

        Exit Sub
HError:
    End Sub

    ''' <summary>
    ''' Saves the side being left: a new index of 1 means the user came from the request page. The
    ''' path variable is shared, so the save lands only if the last shown table belongs to that
    ''' side; otherwise the lookup finds no table and nothing is written.
    ''' </summary>
    Private Sub SSTab1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        If m_bLoading Then
            Exit Sub
        End If
        SaveFlds(SSTab1.SelectedIndex = 1)
    End Sub

    ''' <summary>
    ''' The order matters: fields are saved under the old path, the new table's fields are shown,
    ''' and only then is the path moved to the new row.
    ''' </summary>
    Private Sub grdRequestTab_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdRequestTab.SelectionChanged
        On Error GoTo HError

        If m_bLoading Then
            Exit Sub
        End If
        If grdRequestTab.RowCount = 0 Then
            Exit Sub
        End If
        SaveFlds(True)
        ShowRequestFld()
        m_sTabPathBeforeChg = grdRequestTab.Text(grdRequestTab.CurrentRowIndex, CESEnum_RequestTab.TabPath)

        Exit Sub
HError:
    End Sub

    Private Sub grdResponseTab_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles grdResponseTab.SelectionChanged
        On Error GoTo HError

        If m_bLoading Then
            Exit Sub
        End If
        If grdResponseTab.RowCount = 0 Then
            Exit Sub
        End If
        SaveFlds(False)
        ShowResponseFld()
        m_sTabPathBeforeChg = grdResponseTab.Text(grdResponseTab.CurrentRowIndex, CESEnum_ResponseTab.TabPath)
        ' The success-code column is visible only when the selected response table's TabType is 0.
        grdResponseFld.Columns.Item(grdResponseFld.RealColumnIndex(CESEnum_ResponseFld.SuccCode)).Visible = (grdResponseTab.Text(grdResponseTab.CurrentRowIndex, CESEnum_ResponseTab.TabType) = 0)

        Exit Sub
HError:
    End Sub

    ''' <summary>
    ''' When the picker returns True, the shown class name is refreshed from m_sClassName. A
    ''' reported new class sets m_bAddNew, which then stays set for the rest of the dialog.
    ''' </summary>
    Private Sub btnSelectClass_Click(sender As System.Object, e As System.EventArgs) Handles btnSelectClass.Click
        Dim bNew As Boolean = False
        If CMControl.EditSelectWebApiClass(m_iClassId, m_sClassName, "", True, bNew) Then
            txtStdClass.Text = m_sClassName
        End If
        If bNew Then
            m_bAddNew = True
        End If
    End Sub

    ''' <summary>
    ''' Changing the type on one row copies it to every other checked row; the edited row does not
    ''' itself need a check. For example, with rows 0, 2 and 3 checked, setting row 2 to Amount also
    ''' sets rows 0 and 3, and row 1 is unchanged.
    ''' </summary>
    Private Sub grdRequestFld_CellValueChanged(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRequestFld.CellValueChanged
        If e.ColumnIndex = CESEnum_RequestFld.DataType Then
            Dim sType As String
            Dim i As Integer
            sType = grdRequestFld.Text(e.RowIndex, CESEnum_RequestFld.DataType)
            For i = 0 To grdRequestFld.RowCount - 1
                If grdRequestFld.Checked(i) Then
                    If i = e.RowIndex Then
                        Continue For
                    End If
                    grdRequestFld.Text(i, CESEnum_RequestFld.DataType) = sType
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Same propagation for the response field grid.
    ''' </summary>
    Private Sub grdResponseFld_CellValueChanged(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdResponseFld.CellValueChanged
        If e.ColumnIndex = CESEnum_ResponseFld.DataType Then
            Dim sType As String
            Dim i As Integer
            sType = grdResponseFld.Text(e.RowIndex, CESEnum_ResponseFld.DataType)
            For i = 0 To grdResponseFld.RowCount - 1
                If grdResponseFld.Checked(i) Then
                    If i = e.RowIndex Then
                        Continue For
                    End If
                    grdResponseFld.Text(i, CESEnum_ResponseFld.DataType) = sType
                End If
            Next i
        End If
    End Sub

End Class
End Namespace
