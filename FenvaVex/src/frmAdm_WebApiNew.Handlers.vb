' Event handlers for a wizard dialog that defines a Web API call: base details, request parameters
' (body, query and headers), response parameters and a read-only summary. m_iCurrStep records the
' current page and sub-tab, and the wizard bar, tab controls and Next button all keep it in step.
' Request and response JSON are parsed through m_oESWebApi.JsonValueTraverse, which refills the
' grids. The two parsed flags decide whether OK is enabled. Manual rows, deleted parsed rows and
' edited field paths set change flags that force a re-parse even when the JSON text is unchanged,
' and m_bShowData stops programmatic inserts from setting those flags.
Imports System.Text
Imports Newtonsoft.Json.Linq
Imports RTextCode = ClOutput.RTextCode
Imports Newtonsoft.Json.Linq.JTokenType
Imports System.Xml

Namespace FenvaVex
Partial Public Class frmAdm_WebApiNew
    Inherits FenvaVex.BaseDialogForm

#Region "Private Data"

    '表信息

#End Region

#Region "界面"
    ''' <summary>
    ''' Each value is one page or sub-tab. The wizard bar's label index is coarser (0 base, 1
    ''' request, 2 response, 3 definition), so label index 2 means the response page even though
    ''' Request_Query also equals 2.
    ''' </summary>
    Private Enum CESEnum_Step
        Base = 0
        Request_Param = 1
        Request_Query = 2
        Request_Headers = 3
        Response_Json = 4
        Response_Param = 5
        Def = 6
    End Enum

#End Region

#Region "连接参数节点"

    ''' <summary>
    ''' Column indexes of grdRequest; column 0 is the row check box. btnAddRowParam_Click inserts
    ''' values in this order: False, TabName, "param1" as FldPath, "参数名1" as FldName, DataType, ""
    ''' as DefaultVal, 0, 0, 0, "" as TabPath, and 1 as Manual.
    ''' </summary>
    Private Enum CESEnum_Request
        TabName = 1
        FldPath = 2
        FldName = 3
        DataType = 4
        DefaultVal = 5

        ApiTId = 6
        ApiFId = 7

        TabType = 8
        TabPath = 9

        '手工添加
        Manual = 10

        IgnoreQuotation = 11
    End Enum
#End Region

#Region "返回参数节点"

    ''' <summary>
    ''' Column indexes of grdResponse, with column 0 as the check box. A manual insert fills
    ''' SuccCode and SuccCodeDesc with "", DtId with 0 and Manual with 1.
    ''' </summary>
    Private Enum CESEnum_Response
        TabName = 1
        FldPath = 2
        FldName = 3
        DataType = 4

        '成功条件
        SuccCode = 5
        SuccCodeDesc = 6

        ApiTId = 7
        ApiFId = 8

        TabType = 9
        TabPath = 10

        DtId = 11
        Manual = 12
    End Enum

#End Region

    '1.1 数据源
    Private Sub wizardBar_nextClick() Handles wizardBar.nextClick
        ' The two parameter steps call RefreshJson before Valid, so the check runs on the
        ' refreshed state.
        If m_iCurrStep = CESEnum_Step.Request_Param OrElse m_iCurrStep = CESEnum_Step.Response_Param Then
            RefreshJson()
        End If

        If Not Valid(m_iCurrStep) Then
            Exit Sub
        End If

        ' Order of steps: Base goes to whichever request sub-tab is selected, then Param, Query,
        ' Headers, then the response page, Json, Param, and finally Def, which builds the summary.
        ' Setting SelectedTab also raises the tab's SelectedIndexChanged handler, which sets the
        ' same step value.
        Select Case m_iCurrStep
            Case CESEnum_Step.Base
                wizardBar.NextTab()
                If tabReq.SelectedTab Is tpgReqParam Then
                    m_iCurrStep = CESEnum_Step.Request_Param
                ElseIf tabReq.SelectedTab Is tpgReqHeaders Then
                    m_iCurrStep = CESEnum_Step.Request_Headers
                Else
                    m_iCurrStep = CESEnum_Step.Request_Query
                End If

            Case CESEnum_Step.Request_Param
                m_iCurrStep = CESEnum_Step.Request_Query
                tabReq.SelectedTab = tpgReqQuery

            Case CESEnum_Step.Request_Query
                m_iCurrStep = CESEnum_Step.Request_Headers
                tabReq.SelectedTab = tpgReqHeaders

            Case CESEnum_Step.Request_Headers
                wizardBar.NextTab()
                If tabRes.SelectedTab Is tpgResJson Then
                    m_iCurrStep = CESEnum_Step.Response_Json
                Else
                    m_iCurrStep = CESEnum_Step.Response_Param
                End If

            Case CESEnum_Step.Response_Json
                m_iCurrStep = CESEnum_Step.Response_Param
                tabRes.SelectedTab = tpgResParam

            Case CESEnum_Step.Response_Param
                wizardBar.NextTab()
                m_iCurrStep = CESEnum_Step.Def
                ShowDef()

        End Select
        ' Runs after every move so the OK button follows the two parsed flags.
        ChangeSaveState()
    End Sub

    '1.2 请求参数 解析 json
    Private Sub btnParseRequest_Click(sender As Object, e As EventArgs) Handles btnParseRequest.Click
        ' Starts from the stored request JSON. Nothing changes unless the parse dialog returns OK.
        Dim sJson As String = m_oESWebApi.RequestData
        Dim vForm As New frmAdm_WebApiParse
        If vForm.ShowAndReturn(sJson) = DialogResult.OK Then
            '只允许解析一次
            m_bRequestDataParsed = False
            If ParseJson(True, sJson) Then
                ChangeSaveState()
            End If
        End If
    End Sub

    '2.1 返回参数 解析 json
    Private Sub btnParseResponse_Click(sender As Object, e As EventArgs) Handles btnParseResponse.Click
        ' On success this also advances the wizard as if Next had been clicked.
        If Not ParseJson(False, rtxResponse.Text) Then
            Exit Sub
        End If
        ChangeSaveState()
        wizardBar_nextClick()
    End Sub

    ''' <summary>
    ''' 解析json
    ''' 若解析成功 则可点击“标准类”进行下一步操作
    ''' </summary>
    ''' <param name="isRequest"></param>
    ''' <param name="jsonStr"></param>
    ''' <remarks></remarks>
    Private Function ParseJson(isRequest As Boolean, jsonStr As String) As Boolean
        ' A name is required before either side can be parsed. Text that is empty after
        ' ClearSpecChar counts as missing.
        If PubFunc.ClearSpecChar(txtName.Text) = "" Then
            ErrorControl.EchoError(-1, LoadResString("85620", "请输入WebApi名称"), "", True, 0)
            Return False
        End If

        If isRequest Then
            ' The JSON is traversed again only when the text differs from the stored RequestData
            ' or DefChg reports edited fields. Pressing OK on unchanged JSON with no edits keeps
            ' the current grid rows and still marks the request as parsed.
            If jsonStr <> m_oESWebApi.RequestData OrElse DefChg(isRequest) Then
                '向文档设置了新的值
                If Not m_oESWebApi.JsonValueTraverse(jsonStr, True) Then
                    ErrorControl.EchoError(m_oESWebApi.ErrInfo, 0)
                    Return False
                End If
                ShowRequestGrid()
            End If
            m_bRequestDataParsed = True
        Else
            If jsonStr <> m_oESWebApi.ResponseData OrElse DefChg(isRequest) Then
                '文档中设置到对象中
                If Not m_oESWebApi.JsonValueTraverse(rtxResponse.Text, False) Then
                    ErrorControl.EchoError(m_oESWebApi.ErrInfo, 0)
                    Return False
                End If
                ShowResponseGrid()
            End If
            m_bResponseDataParsed = True
            ' The data-source option is only available when the response produced at least one
            ' table. If it is disabled, it is also unchecked.
            chkDataSource.Enabled = m_oESWebApi.ResponseTabs.Count > 0
            If chkDataSource.Enabled = False Then chkDataSource.Checked = False
        End If
        Return True
    End Function

    '3.1 数据源 选择 标准类
    Private Sub btnSelectClass_Click(sender As Object, e As EventArgs) Handles btnSelectClass.Click
        Dim bAddNew As Boolean = False
        ' On success m_sClassName holds the chosen class and is shown. bAddNew only ever turns
        ' m_bAddNew on; a later call never resets it to False.
        If CMControl.EditSelectWebApiClass(m_iClassId, m_sClassName, "", True, bAddNew) Then
            txtStdClass.Text = m_sClassName
        End If
        If bAddNew Then
            m_bAddNew = True
        End If
    End Sub

    '1.2 字段编辑
    Private Sub grdRequest_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grdRequest.CellValueChanged
        Dim vDD As ESDataDomain
        ' A new data type is copied to every other checked row. Then every row, checked or not,
        ' has its IgnoreQuotation cell recomputed: a Blob type forces the value to False and makes
        ' the cell read-only, and any other type makes it editable.
        If e.ColumnIndex = CESEnum_Request.DataType Then
            '改变数据类型 
            Dim sDataType As String = grdRequest.Text(e.RowIndex, CESEnum_Request.DataType)
            For iRowIdx As Integer = 0 To grdRequest.RowCount - 1
                If grdRequest.Checked(iRowIdx) AndAlso iRowIdx <> e.RowIndex Then
                    grdRequest.Text(iRowIdx, CESEnum_Request.DataType) = sDataType
                End If
                '类型为blob 屏蔽‘忽略引号’
                vDD = m_oDDs.Item(grdRequest.Text(iRowIdx, CESEnum_Request.DataType))
                If vDD.BaseType = CESEnum_BaseType.Blob Then
                    grdRequest.Text(iRowIdx, CESEnum_Request.IgnoreQuotation) = False
                End If
                grdRequest.CellReadonly(iRowIdx, CESEnum_Request.IgnoreQuotation) = vDD.BaseType = CESEnum_BaseType.Blob
            Next

        ElseIf e.ColumnIndex = CESEnum_Request.TabName Then
            '统一修改表名
            Dim sTabName As String = grdRequest.Text(e.RowIndex, CESEnum_Request.TabName)
            Dim sTabPath As String = grdRequest.Text(e.RowIndex, CESEnum_Request.TabPath)
            For iIdx As Integer = 0 To grdRequest.RowCount - 1
                If iIdx <> e.RowIndex AndAlso grdRequest.Text(iIdx, CESEnum_Request.TabPath) = sTabPath Then
                    grdRequest.Text(iIdx, CESEnum_Request.TabName) = sTabName
                End If
            Next

        ElseIf e.ColumnIndex = CESEnum_Request.FldPath AndAlso Not m_bShowData Then
            m_bReqFldChg = True

        End If
    End Sub

    ''' <summary>
    ''' Response-side counterpart of grdRequest_CellValueChanged, without the Blob handling.
    ''' Renaming a table also rebuilds the table-name filter combo.
    ''' </summary>
    Private Sub grdResponse_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grdResponse.CellValueChanged
        Dim sRespTabName As String
        If e.ColumnIndex = CESEnum_Response.DataType Then
            Dim sDataType As String = grdResponse.Text(e.RowIndex, CESEnum_Response.DataType)
            For iIdx As Integer = 0 To grdResponse.RowCount - 1
                If grdResponse.Checked(iIdx) AndAlso iIdx <> e.RowIndex Then
                    grdResponse.Text(iIdx, CESEnum_Response.DataType) = sDataType
                End If
            Next

        ElseIf e.ColumnIndex = CESEnum_Response.TabName Then
            '统一修改表名
            Dim sTabName As String = grdResponse.Text(e.RowIndex, CESEnum_Response.TabName)
            Dim sTabPath As String = grdResponse.Text(e.RowIndex, CESEnum_Response.TabPath)
            For iIdx As Integer = 0 To grdResponse.RowCount - 1
                If iIdx <> e.RowIndex AndAlso grdResponse.Text(iIdx, CESEnum_Response.TabPath) = sTabPath Then
                    grdResponse.Text(iIdx, CESEnum_Response.TabName) = sTabName
                End If
            Next
            '重新刷新 “表名” 数据
            sRespTabName = cboRespTabName.ItemData
            InitCboRespTabName()
            If Not String.IsNullOrEmpty(sRespTabName) Then
                cboRespTabName.Text = sTabName
            End If

        ElseIf e.ColumnIndex = CESEnum_Response.FldPath AndAlso Not m_bShowData Then
            m_bRespFldChg = True

        End If
    End Sub

    ''' <summary>
    ''' Editing the response text invalidates the earlier parse, except while the form is loading.
    ''' </summary>
    Private Sub rtxResponse_TextChanged(sender As Object, e As EventArgs) Handles rtxResponse.TextChanged
        If m_bLoading Then
            Exit Sub
        End If
        m_bResponseDataParsed = False
        ChangeSaveState()
    End Sub

    Private Sub ChangeSaveState()
        ' OK is enabled (1) only when both the request and the response have been parsed;
        ' otherwise it is 0.
        wizardBar.OkEnable(If(m_bRequestDataParsed AndAlso m_bResponseDataParsed, 1, 0))
    End Sub

    ''' <summary>
    ''' Clicking a wizard label maps the coarse label index to a step. The request and response
    ''' pages use whichever sub-tab is currently selected.
    ''' </summary>
    Private Sub wizardBar_labelClick(idx As Integer) Handles wizardBar.labelClick
        '确认是否可返回上一标签
        Select Case idx
            Case CESEnum_Step.Base
                m_iCurrStep = CESEnum_Step.Base
            Case CESEnum_Step.Request_Param
                If tabReq.SelectedTab Is tpgReqParam Then
                    m_iCurrStep = CESEnum_Step.Request_Param
                ElseIf tabReq.SelectedTab Is tpgReqHeaders Then
                    m_iCurrStep = CESEnum_Step.Request_Headers
                Else
                    m_iCurrStep = CESEnum_Step.Request_Query
                End If
            Case 2
                If tabRes.SelectedTab Is tpgResJson Then
                    m_iCurrStep = CESEnum_Step.Response_Json
                Else
                    m_iCurrStep = CESEnum_Step.Response_Param
                End If
            Case 3
                m_iCurrStep = CESEnum_Step.Def
                ShowDef()
        End Select
    End Sub

    ''' <summary>
    ''' Keeps m_iCurrStep aligned when the user switches request sub-tabs directly.
    ''' </summary>
    Private Sub tabReq_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabReq.SelectedIndexChanged
        If tabReq.SelectedTab Is tpgReqParam Then
            m_iCurrStep = CESEnum_Step.Request_Param
        ElseIf tabReq.SelectedTab Is tpgReqHeaders Then
            m_iCurrStep = CESEnum_Step.Request_Headers
        Else
            m_iCurrStep = CESEnum_Step.Request_Query
        End If
    End Sub

    Private Sub tabRes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabRes.SelectedIndexChanged
        If tabRes.SelectedTab Is tpgResJson Then
            m_iCurrStep = CESEnum_Step.Response_Json
        Else
            m_iCurrStep = CESEnum_Step.Response_Param
        End If
    End Sub

    ''' <summary>
    ''' Appends a request row whose data type defaults to the first string type in m_arrFldType.
    ''' </summary>
    Private Sub AddBlankRowIntoGrd()
        grdRequest.Rows.Add()
        grdRequest.SetRow(grdRequest.RowCount - 1, "urlParam", "param1", "参数名1", CType(m_arrFldType(m_iFirstStringIdx), Ocx11.CboItem).Item, "", 0, 0, 0, "urlParam")
    End Sub

    ''' <summary>
    ''' 1.3 定义
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowDef()
        ' Builds the plain-text summary shown on the Def page. Headers and query rows print column
        ' 3 and column 4 of each row. Body and response rows are grouped by table name.
        Dim sTabName As String
        Dim sTab As String = ""
        Dim sFld As String
        Dim sDefDesc As String
        Dim oSb As New StringBuilder
        oSb.Append(LoadResString("85640", "接口名称：") & txtName.Text & vbNewLine)

        oSb.Append(LoadResString("85641", "请求地址：") & txtApiUrl.Text & vbNewLine)
        oSb.Append(LoadResString("85642", "请求方法：") & cboMethod.SelectedItem & vbNewLine)
        Dim iRowIdx As Integer
        If grdRequestHeaders.RowCount > 0 Then
            '针对每一个请求的header
            oSb.Append("Headers：" & vbNewLine)
            For iRowIdx = 0 To grdRequestHeaders.RowCount - 1
                sFld = grdRequestHeaders.Text(iRowIdx, 3) '参数
                sDefDesc = grdRequestHeaders.Text(iRowIdx, 4) '描述

                oSb.Append("    " & sFld & ":" & sDefDesc & vbNewLine)
            Next
        End If
        If grdRequestQuery.RowCount > 0 Then
            '针对每一个请求的query
            oSb.Append(LoadResString("85679", "Query参数：") & vbNewLine)
            For iRowIdx = 0 To grdRequestQuery.RowCount - 1
                sFld = grdRequestQuery.Text(iRowIdx, 3) '参数
                sDefDesc = grdRequestQuery.Text(iRowIdx, 4) '描述

                oSb.Append("    " & sFld & ":" & sDefDesc & vbNewLine)
            Next
        End If

        oSb.Append(LoadResString("85680", "Body参数："))
        For iRowIdx = 0 To grdRequest.RowCount - 1
            sTabName = Me.grdRequest.Text(iRowIdx, CESEnum_Request.TabName)
            sFld = grdRequest.Text(iRowIdx, 3) '参数
            sDefDesc = grdRequest.Text(iRowIdx, 4) '描述
            ' A heading is written whenever the table name differs from the previous row. Grouping
            ' therefore relies on adjacent rows: tables A, A, B, A produce three headings.
            If sTabName <> sTab Then
                oSb.Append(vbNewLine)
                oSb.Append("    " & sTabName & ":" & vbNewLine)
            End If
            oSb.Append("        " & sFld & ":" & sDefDesc & vbNewLine)
            sTab = sTabName
        Next

        oSb.Append(vbNewLine)
        oSb.Append(LoadResString("85644", "返回参数："))
        Dim sSuccCode As String
        ' Reset so the first response row always starts a table heading.
        sTab = ""
        For iRowIdx = 0 To grdResponse.RowCount - 1
            sTabName = grdResponse.Text(iRowIdx, CESEnum_Response.TabName)
            sFld = grdResponse.Text(iRowIdx, 3) '参数
            sDefDesc = grdResponse.Text(iRowIdx, 4) '描述
            sSuccCode = grdResponse.Text(iRowIdx, CESEnum_Response.SuccCode)
            If sTabName <> sTab Then
                oSb.Append(vbNewLine)
                oSb.Append("    " & LoadResString("85645", "表名：") & sTabName & vbNewLine)

                oSb.Append("    " & LoadResString("85646", "字段：") & vbNewLine)
            End If
            ' IIf evaluates both branches, so Filter2Desc runs even for an empty SuccCode. It
            ' returns "" in that case, so nothing extra is printed.
            oSb.Append("        " & sFld & ":" & sDefDesc & IIf(String.IsNullOrEmpty(sSuccCode), "", "," & Filter2Desc(sSuccCode) & LoadResString("85647", "表示成功")) & vbNewLine)
            sTab = sTabName
        Next
        rtxDef.Text = oSb.ToString
    End Sub

    ''' <summary>
    ''' Clearing the description column also clears the hidden filter XML in SuccCode, so the two
    ''' columns never disagree.
    ''' </summary>
    Private Sub grdResponseFld_popClear(rowIndex As Integer, columnIndex As Integer) Handles grdResponse.popClear
        If columnIndex = CESEnum_Response.SuccCodeDesc Then
            grdResponse.Text(rowIndex, CESEnum_Response.SuccCode) = ""
            grdResponse.Text(rowIndex, CESEnum_Response.SuccCodeDesc) = ""
        End If
    End Sub

    ''' <summary>
    ''' 弹出含义列表
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub grdResponseFld_popup(sender As Object, e As Ocx11.BtnPopupEventArgs) Handles grdResponse.popup
        ' Only the success-condition description column opens a popup. The filter dialog edits the
        ' XML kept in SuccCode, and the description shown is derived from it.
        If e.ColumnIndex <> CESEnum_Response.SuccCodeDesc Then
            Exit Sub
        End If
        Dim sFilter As String = grdResponse.Text(e.RowIndex, CESEnum_Response.SuccCode)
        Dim vForm As New frmPub_Filter
        '成功条件
        If vForm.ShowAndReturn(LoadResString("85618", "成功条件"), sFilter) = DialogResult.OK Then
            grdResponse.Text(e.RowIndex, CESEnum_Response.SuccCode) = sFilter
            grdResponse.Text(e.RowIndex, CESEnum_Response.SuccCodeDesc) = Filter2Desc(sFilter)
        End If
    End Sub

    ''' <summary>
    ''' Turns a filter XML string into readable text: the operator name from the root's "op"
    ''' attribute (Eq when missing) followed by its "v" attribute. For example, an Eq filter with
    ''' v="0" gives the Eq operator name followed by "0". An empty filter gives "". Malformed XML
    ''' throws from LoadXml, and nothing here catches it.
    ''' </summary>
    Private Function Filter2Desc(filter As String) As String
        If String.IsNullOrEmpty(filter) Then
            Return ""
        End If
        Dim xmldoc As New XmlDocument
        ' Without a resolver, LoadXml does not fetch external DTDs or entities.
        xmldoc.XmlResolver = Nothing
        xmldoc.LoadXml(filter)
        Dim node As XmlElement = xmldoc.DocumentElement
        Dim sOp As String = DataFilterFunc.GetOpName(CInt(PubFunc.getNodeAttr(node, "op", CESEnum_CompOp.Eq)))
        Dim sV As String = PubFunc.getNodeAttr(node, "v", "")
        Return sOp & sV
    End Function

    Private Sub grdRequestHeaders_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grdRequestHeaders.CellValueChanged
        ' A column 4 edit is copied to the other checked rows. An edit to column 2 pre-fills
        ' column 3 with the same text.
        If e.ColumnIndex = 4 Then
            Dim sRef As String = grdRequestHeaders.Text(e.RowIndex, 4)
            For iRowIdx = 0 To grdRequestHeaders.RowCount - 1
                If grdRequestHeaders.Checked(iRowIdx) AndAlso iRowIdx <> e.RowIndex Then
                    grdRequestHeaders.Text(iRowIdx, 4) = sRef
                End If
            Next

        ElseIf e.ColumnIndex = 2 Then
            '自动预填含义
            grdRequestHeaders.Text(e.RowIndex, 3) = grdRequestHeaders.Text(e.RowIndex, 2)
        End If
    End Sub

    ''' <summary>
    ''' New header rows get "headers" where query rows get "urlParam", and the first string type as
    ''' their data type.
    ''' </summary>
    Private Sub btnAddRowHeaders_Click(sender As Object, e As EventArgs) Handles btnAddRowHeaders.Click
        grdRequestHeaders.Rows.Add()
        grdRequestHeaders.SetRow(grdRequestHeaders.RowCount - 1, "headers", "param1", "参数名1", CType(m_arrFldType(m_iFirstStringIdx), Ocx11.CboItem).Item, "", 0, 0, 0, "headers")
    End Sub

    Private Sub btnDelRowHeaders_Click(sender As Object, e As EventArgs) Handles btnDelRowHeaders.Click
        ' Deleting from the bottom up keeps the indexes of rows not yet visited valid.
        For iRowIdx = grdRequestHeaders.Rows.Count - 1 To 0 Step -1
            If grdRequestHeaders.Checked(iRowIdx) Then
                grdRequestHeaders.Rows.RemoveAt(iRowIdx)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same behaviour as the header grid: column 4 is copied to checked rows, and column 2
    ''' pre-fills column 3.
    ''' </summary>
    Private Sub grdRequestQuery_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grdRequestQuery.CellValueChanged
        If e.ColumnIndex = 4 Then
            Dim sRef As String = grdRequestQuery.Text(e.RowIndex, 4)
            For iRowIdx = 0 To grdRequestQuery.RowCount - 1
                If grdRequestQuery.Checked(iRowIdx) AndAlso iRowIdx <> e.RowIndex Then
                    grdRequestQuery.Text(iRowIdx, 4) = sRef
                End If
            Next

        ElseIf e.ColumnIndex = 2 Then
            '自动预填含义
            grdRequestQuery.Text(e.RowIndex, 3) = grdRequestQuery.Text(e.RowIndex, 2)
        End If
    End Sub

    Private Sub btnAddRowQuery_Click(sender As Object, e As EventArgs) Handles btnAddRowQuery.Click
        grdRequestQuery.Rows.Add()
        grdRequestQuery.SetRow(grdRequestQuery.RowCount - 1, "urlParam", "param1", "参数名1", CType(m_arrFldType(m_iFirstStringIdx), Ocx11.CboItem).Item, "", 0, 0, 0, "urlParam")
    End Sub

    Private Sub btnDelRowQuery_Click(sender As Object, e As EventArgs) Handles btnDelRowQuery.Click
        For iRowIdx = grdRequestQuery.Rows.Count - 1 To 0 Step -1
            If grdRequestQuery.Checked(iRowIdx) Then
                grdRequestQuery.Rows.RemoveAt(iRowIdx)
            End If
        Next
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        m_oESWebApi.Name = txtName.Text
    End Sub

    Private Sub btnAddPara_Click(sender As Object, e As EventArgs) Handles btnAddPara.Click
        Dim oInput As FrmPubInput
        Dim iOldIdx As Integer
        Dim sParam As String
        ' The suggested variable number is the number of pieces after splitting on "{". A URL with
        ' no placeholders gives 1 and one placeholder gives 2. The placeholder is inserted at the
        ' caret.
        iOldIdx = txtApiUrl.Text.Split("{"c).Length
        sParam = LoadResString("85672", "变量") & iOldIdx
        oInput = New FrmPubInput
        If oInput.ShowAndReturn("", "", sParam, "", False, False) = DialogResult.OK Then
            txtApiUrl.Text = txtApiUrl.Text.Insert(txtApiUrl.SelectionStart, "{" & sParam & "}")
        End If
    End Sub

    '1.2 请求参数 增加
    Private Sub btnAddRowParam_Click(sender As Object, e As EventArgs) Handles btnAddRowParam.Click
        ' m_bShowData stops the field-path handler from flagging this insert as a change. The row
        ' is marked Manual = 1, and HasManualAdd picks that up.
        m_bShowData = True
        ' The new row goes just below the current row, or at position 0 when the grid is empty.
        Dim iRow As Integer = IIf(grdRequest.RowCount = 0, 0, Me.grdRequest.CurrentRowIndex + 1)
        ' The IIf arguments are evaluated before the insert, so RowCount is the old count. The
        ' current row's table name is copied only when at least two rows already exist.
        grdRequest.Rows.Insert(iRow,
                           False,
                           IIf(grdRequest.RowCount > 1, grdRequest.Text(grdRequest.CurrentRowIndex, CESEnum_Request.TabName), ""),
                                 "param1", "参数名1",
                                 CType(m_arrFldType(m_iFirstStringIdx), Ocx11.CboItem).Item, "", 0, 0, 0, "", 1)

        grdRequest.SelectedRow(iRow)
        m_bShowData = False
    End Sub

    '1.2 请求参数 删除
    Private Sub btnDelRowParam_Click(sender As Object, e As EventArgs) Handles btnDelRowParam.Click
        For i As Integer = grdRequest.RowCount - 1 To 0 Step -1
            If grdRequest.Checked(i) Then
                ' Removing a parsed row (Manual = 0) sets the change flag, so the next parse
                ' traverses the JSON again. Manual rows need no flag because HasManualAdd covers
                ' them.
                If grdRequest.Text(i, CESEnum_Request.Manual) = 0 Then
                    '代表着删除了一个接口数据获取的字段   此时应重新分析connstr text
                    m_bReqFldChg = True
                End If

                grdRequest.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    '2.3 返回参数 增加
    Private Sub btnAddRowParamResp_Click(sender As Object, e As EventArgs) Handles btnAddRowParamResp.Click

        m_bShowData = True
        ' Same placement rule as the request grid.
        Dim iRow As Integer = IIf(grdResponse.RowCount = 0, 0, grdResponse.CurrentRowIndex + 1)
        grdResponse.Rows.Insert(iRow,
                           False,
                           IIf(grdResponse.RowCount > 1, grdResponse.Text(grdResponse.CurrentRowIndex, CESEnum_Response.TabName), ""),
                                 "param1", "参数名1",
                                 CType(m_arrFldType(m_iFirstStringIdx), Ocx11.CboItem).Item, "", "", 0, 0, 0, "", 0, 1)

        grdResponse.SelectedRow(iRow)
        m_bShowData = False
    End Sub

    '2.3 返回参数 删除
    Private Sub btnDelRowParamResp_Click(sender As Object, e As EventArgs) Handles btnDelRowParamResp.Click
        ' Same bottom-up deletion rule, setting m_bRespFldChg when a parsed row is removed.
        For i As Integer = grdResponse.RowCount - 1 To 0 Step -1
            If grdResponse.Checked(i) Then
                If grdResponse.Text(i, CESEnum_Response.Manual) = 0 Then
                    m_bRespFldChg = True
                End If
                grdResponse.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 字段数据是否改变
    ''' </summary>
    ''' <param name="isRequest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DefChg(isRequest As Boolean)
        ' True when fields on that side were flagged as changed or any manual row is present.
        ' ParseJson uses it to force a traversal even when the JSON text is unchanged.
        If isRequest Then
            Return If(m_bReqFldChg OrElse HasManualAdd(True), True, False)
        Else
            Return If(m_bRespFldChg OrElse HasManualAdd(False), True, False)
        End If
    End Function

    ''' <summary>
    ''' 确认Json是否需要更新
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>是否发生手工增加  手工删除 或 修改字段名称</remarks>
    Private Function NeedRefreshJson(ByRef refreshRequest As Boolean, ByRef refreshResponse As Boolean) As Boolean
        ' Results are returned through the two ByRef arguments, using the same rule as DefChg for
        ' each side.
        refreshRequest = If(m_bReqFldChg OrElse HasManualAdd(True), True, False)
        refreshResponse = If(m_bRespFldChg OrElse HasManualAdd(False), True, False)
    End Function

    ''' <summary>
    ''' 参数 和 返回 是否手工添加
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>需更新WebApi text</remarks>
    Private Function HasManualAdd(isRequest As Boolean) As Boolean
        ' Scans the chosen grid and returns True at the first row whose Manual column is 1. An
        ' empty grid gives False.
        If isRequest Then
            For iIdx As Integer = 0 To grdRequest.RowCount - 1
                If grdRequest.Text(iIdx, CESEnum_Request.Manual) = 1 Then
                    Return True
                End If
            Next
        Else
            For iIdx As Integer = 0 To grdResponse.RowCount - 1
                If grdResponse.Text(iIdx, CESEnum_Response.Manual) = 1 Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function


#Region "消失的控件"

    Private Sub cboRespTabName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRespTabName.SelectedIndexChanged
        '选择一个开始显示
        If grdResponse.RowCount = 0 Then
            Exit Sub
        End If
        Dim sTabName As String = cboRespTabName.ItemData
        For i As Integer = 0 To grdResponse.RowCount - 1
            If String.IsNullOrEmpty(sTabName) Then
                grdResponse.Rows(i).Visible = True
            Else
                grdResponse.Rows(i).Visible = grdResponse.Text(i, CESEnum_Response.TabName) = sTabName
            End If
        Next
    End Sub

#End Region

End Class
End Namespace
