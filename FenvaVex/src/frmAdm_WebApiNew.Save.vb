' Validates, collects and saves the definition of a WebApi edited through a multi-step wizard
' dialog, and handles its cancel and back buttons. On OK the order is fixed: RefreshJson first
' rewrites the table-path and table-type columns of the request and response grids from
' m_oESWebApi. Valid then checks the grids, SaveData copies the rows into the object's tabs and
' fields, and the object is checked for uniqueness and then added or updated through
' m_oESWebApiRepo. Valid is also called for a single step when moving back, so each page can be
' checked alone. The grids share a column layout: column 1 is the subset name, 2 the field path, 3
' the display name, 4 the data domain name and 5 the default value or success condition, with the
' table path in column 9 for request grids and 10 for the response grid.
Imports ESBasic.Helpers


Imports ESFramework12.ESFC
Imports ESFramework12.ESFC.Rule
Imports ESFramework12
Imports ESFramework12.ClientServer
Imports ESBasic
Imports ESBasic.ObjectManagement
Imports ESBasic.Logic
Imports ESBasic.Algorithm
Imports ES4Excel
Imports System.Text.RegularExpressions
Imports ESBasic.Environments
Imports ESBasic.ADO
Imports System.Collections.Generic
Imports Ocx11
Imports ServerManager
Imports ESBasic.Security
Imports MetroFramework
Imports MetroFramework.Controls


Namespace FenvaVex
Partial Public Class frmAdm_WebApiNew
    Inherits BaseDialogForm

    ''' <summary>
    ''' Closes with DialogResult.Cancel; no validation, SaveData or repository call happens on this
    ''' path.
    ''' </summary>
    Private Sub wizardBar_cancel() Handles wizardBar.cancel
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reports the first problem found through ErrorControl.EchoError and returns False at once.
    ''' With the default -1 every section runs in order; otherwise only the section whose
    ''' CESEnum_Step equals currstep runs, and a step matching no section returns True.
    ''' </summary>
    Private Function Valid(Optional currstep As CESEnum_Step = -1) As Boolean

        '验证申请单的基础信息
        If currstep = -1 OrElse currstep = CESEnum_Step.Base Then
            ' The name is judged after PubFunc.ClearSpecChar, the same cleaning wizardBar_ok
            ' applies before storing it, so a name that cleaning reduces to an empty string counts
            ' as missing.
            If (PubFunc.ClearSpecChar(txtName.Text) = "") Then
                ErrorControl.EchoError(-1, ResourceControl.LoadResString("85620", "请输入WebApi名称"), "", True, 0)
                Return (False)
            ElseIf String.IsNullOrEmpty(txtApiUrl.Text) Then
                ErrorControl.EchoError(-1, ResourceControl.LoadResString("85621", "请输入请求地址"), "", True, 0)
                Return (False)
            Else
                ' Placeholders are brace-wrapped runs of word characters, the same pattern
                ' SaveData uses to build path parameters, so the length limit includes the braces:
                ' "/u/{id}" gives one match "{id}" of length 4.
                Dim reg As Regex = New Regex("{\w+}")

                Dim mc As MatchCollection = reg.Matches(txtApiUrl.Text)
                If (mc.Count > 0) Then
                    For Each m As Match In mc

                        If (m.Value.Length > 100) Then
                            ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85671", "Path变量 @ 的长度不能大于 @"), m.Value, 100), "", True, 0)
                            Return (False)
                        End If
                    Next
                End If

#Region "WebApi名称中不能包含点号"

                ' The raw text is checked here, not the cleaned one.
                If (Me.txtName.Text.Contains(".")) Then

                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85624", "WebApi名称中不能包含 @"), "."), "", True, 0)
                    Return (False)

                End If
#End Region

            End If

        End If
        ' dic maps each subset name to the table path it was first seen with; li holds table path
        ' + display name keys and lin holds table path + field path keys, so display names and
        ' field paths need only be unique within one table.
        Dim dic As New Dictionary(Of String, String)
        Dim li As New List(Of String)
        Dim lin As New List(Of String)
        Dim tabPath As String
        Dim fldName As String
        Dim fldPath As String
        '是否填写请求体-路径参数
        If currstep = -1 OrElse currstep = CESEnum_Step.Request_Param Then
            ' Each request-parameter row needs a subset name of at most 200 characters and a
            ' display name of at most 100, and its default value may be at most 200.
            For index = 0 To Me.grdRequest.RowCount - 1
                Dim cnm As String = Me.grdRequest.Text(index, 1)
                tabPath = Me.grdRequest.Text(index, 9)
                fldName = Me.grdRequest.Text(index, 3)
                fldPath = Me.grdRequest.Text(index, 2)
                Dim cdv As String = Me.grdRequest.Text(index, 5)
                If (String.IsNullOrEmpty(cnm)) Then
                    ErrorControl.EchoError(-1, ResourceControl.LoadResString("85638", "请输入子集名称"), "", True, 0)
                    Return (False)
                End If
                If (cnm.Length > 200) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85626", "名称 @ 的长度不能大于 @"), cnm, 200), "", True, 0)
                    Return (False)
                End If

                ' One subset name may appear on many rows only if they all share one table path:
                ' rows ("Order", path A) and ("Order", path A) pass, while a later ("Order", path
                ' B) fails.
                If dic.ContainsKey(cnm) AndAlso dic(cnm) <> tabPath Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85627", "名称 @ 重复"), cnm), "", True, 0)
                    Return (False)
                End If
                If Not dic.ContainsKey(cnm) Then
                    dic.Add(cnm, tabPath)
                End If
                If (String.IsNullOrEmpty(fldName)) Then
                    ErrorControl.EchoError(-1, ResourceControl.LoadResString("85639", "请输入参数显示名"), "", True, 0)
                    Return (False)
                End If
                If (fldName.Length > 100) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85626", "名称 @ 的长度不能大于 @"), fldName, 100), "", True, 0)
                    Return (False)
                End If
                ' Two rows in table path "t" both named "Id" build the key "tId" twice, so the
                ' second is reported as a duplicate; the same name under another table path gives
                ' a different key and passes.
                If (li.Exists(Function(item) item = tabPath & fldName)) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85627", "名称 @ 重复"), fldName), "", True, 0)
                    Return (False)
                Else
                    li.Add(tabPath & fldName)
                End If
                If (lin.Exists(Function(item) item = tabPath & fldPath)) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85627", "名称 @ 重复"), fldPath), "", True, 0)
                    Return (False)
                Else
                    lin.Add(tabPath & fldPath)
                End If
                If (cdv.Length > 200) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85628", "默认值 @ 的长度不能大于 @"), cdv, 200), "", True, 0)
                    Return (False)
                End If
            Next
        End If
        ' The key lists are reset for each grid, so headers, query parameters and request
        ' parameters are checked for duplicates independently; dic is kept because header and
        ' query rows do not check subset names.
        li = New List(Of String)
        lin = New List(Of String)
        '是否填写请求体-请求头
        If currstep = -1 OrElse currstep = CESEnum_Step.Request_Headers Then
            ' Header rows follow the same display-name, field-path and default-value rules as
            ' request parameters, but their subset name in column 1 is read and not checked.
            For index = 0 To Me.grdRequestHeaders.RowCount - 1
                Dim cnm As String = Me.grdRequestHeaders.Text(index, 1)
                tabPath = Me.grdRequestHeaders.Text(index, 9)
                fldName = Me.grdRequestHeaders.Text(index, 3)
                fldPath = Me.grdRequestHeaders.Text(index, 2)
                Dim cdv As String = Me.grdRequestHeaders.Text(index, 5)
                If (String.IsNullOrEmpty(fldName)) Then
                    ErrorControl.EchoError(-1, ResourceControl.LoadResString("85639", "请输入参数显示名"), "", True, 0)
                    Return (False)
                End If
                If (fldName.Length > 100) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85626", "名称 @ 的长度不能大于 @"), fldName, 100), "", True, 0)
                    Return (False)
                End If
                If (li.Exists(Function(item) item = tabPath & fldName)) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85627", "名称 @ 重复"), fldName), "", True, 0)
                    Return (False)
                Else
                    li.Add(tabPath & fldName)
                End If
                If (lin.Exists(Function(item) item = tabPath & fldPath)) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85627", "名称 @ 重复"), fldPath), "", True, 0)
                    Return (False)
                Else
                    lin.Add(tabPath & fldPath)
                End If
                If (cdv.Length > 200) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85628", "默认值 @ 的长度不能大于 @"), cdv, 200), "", True, 0)
                    Return (False)
                End If
            Next
        End If
        li = New List(Of String)
        lin = New List(Of String)
        '是否填写请求体-查询参数
        If currstep = -1 OrElse currstep = CESEnum_Step.Request_Query Then
            ' Query rows get the same checks as header rows, against fresh key lists.
            For index = 0 To Me.grdRequestQuery.RowCount - 1
                Dim cnm As String = Me.grdRequestQuery.Text(index, 1)
                tabPath = Me.grdRequestQuery.Text(index, 9)
                fldName = Me.grdRequestQuery.Text(index, 3)
                fldPath = Me.grdRequestQuery.Text(index, 2)
                Dim cdv As String = Me.grdRequestQuery.Text(index, 5)
                If (String.IsNullOrEmpty(fldName)) Then
                    ErrorControl.EchoError(-1, ResourceControl.LoadResString("85639", "请输入参数显示名"), "", True, 0)
                    Return (False)
                End If
                If (fldName.Length > 100) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85626", "名称 @ 的长度不能大于 @"), fldName, 100), "", True, 0)
                    Return (False)
                End If
                If (li.Exists(Function(item) item = tabPath & fldName)) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85627", "名称 @ 重复"), fldName), "", True, 0)
                    Return (False)
                Else
                    li.Add(tabPath & fldName)
                End If
                If (lin.Exists(Function(item) item = tabPath & fldPath)) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85627", "名称 @ 重复"), fldPath), "", True, 0)
                    Return (False)
                Else
                    lin.Add(tabPath & fldPath)
                End If
                If (cdv.Length > 200) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85628", "默认值 @ 的长度不能大于 @"), cdv, 200), "", True, 0)
                    Return (False)
                End If
            Next
        End If

        ' The response grid gets a new subset-name map, so a name used in the request grid may be
        ' reused here; it keeps no field-path key list, and its table path comes from column 10.
        dic = New Dictionary(Of String, String)
        li = New List(Of String)
        '是否填写响应体-JSON
        If currstep = -1 OrElse currstep = CESEnum_Step.Response_Param Then
            ' flg turns True at the first row with a success condition in column 5. A later row
            ' with one fails, and a non-empty grid that never sets it fails after the loop, so
            ' exactly one row must carry it.
            Dim flg As Boolean
            For index = 0 To Me.grdResponse.RowCount - 1
                Dim cnm As String = Me.grdResponse.Text(index, 1)
                tabPath = Me.grdResponse.Text(index, 10)
                fldName = Me.grdResponse.Text(index, 3)
                fldPath = Me.grdResponse.Text(index, 2)
                Dim scode As String = Me.grdResponse.Text(index, 5)
                If (String.IsNullOrEmpty(cnm)) Then
                    ErrorControl.EchoError(-1, ResourceControl.LoadResString("85638", "请输入子集名称"), "", True, 0)
                    Return (False)
                End If
                If (cnm.Length > 200) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85626", "名称 @ 的长度不能大于 @"), cnm, 200), "", True, 0)
                    Return (False)
                End If
                If dic.ContainsKey(cnm) AndAlso dic(cnm) <> tabPath Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85627", "名称 @ 重复"), cnm), "", True, 0)
                    Return (False)
                End If
                If Not dic.ContainsKey(cnm) Then
                    dic.Add(cnm, tabPath)
                End If

                If (String.IsNullOrEmpty(fldName)) Then
                    ErrorControl.EchoError(-1, ResourceControl.LoadResString("85639", "请输入参数显示名"), "", True, 0)
                    Return (False)
                End If
                If (fldName.Length > 100) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85626", "名称 @ 的长度不能大于 @"), fldName, 100), "", True, 0)
                    Return (False)
                End If
                If (li.Exists(Function(item) item = tabPath & fldName)) Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("85627", "名称 @ 重复"), fldName), "", True, 0)
                    Return (False)
                Else
                    li.Add(tabPath & fldName)
                End If

                If (flg AndAlso Not String.IsNullOrEmpty(scode)) Then
                    ErrorControl.EchoError(-1, ResourceControl.LoadResString("85629", "只能有一个字段设置成功条件"), "", True, 0)
                    Return (False)
                End If
                If (Not String.IsNullOrEmpty(scode)) Then
                    flg = True
                End If
            Next

            ' An empty response grid needs no success condition.
            If (Me.grdResponse.RowCount > 0 AndAlso Not flg) Then
                ErrorControl.EchoError(-1, ResourceControl.LoadResString("85630", "请设置成功条件"), "", True, 0)
                Return (False)
            End If
        End If

        Return (True)
    End Function

    ''' <summary>
    ''' RefreshJson comes before Valid because it writes the table paths that Valid compares.
    ''' SaveData runs before the header properties are set, so CheckUnique and the repository see
    ''' the finished object. Any exception is shown through ErrorControl and leaves the dialog open.
    ''' </summary>
    Private Sub wizardBar_ok() Handles wizardBar.ok
        Try

            Me.RefreshJson()

            If (Me.Valid() = False) Then
                Return
            End If

            Me.SaveData()

            Dim msg As String = ""
            With Me.m_oESWebApi
                ' The name is stored after ClearSpecChar; IsDataSource is True only when the
                ' checkbox is both checked and enabled.
                .Name = PubFunc.ClearSpecChar(Me.txtName.Text)
                .ClassId = Me.m_iClassId
                .ApiUrl = Me.txtApiUrl.Text
                .Method = CType(Me.cboMethod.SelectedItem, String)
                .OtherCanDesign = Me.chkOtherCanUpd.Checked
                .IsDataSource = (Me.chkDataSource.Checked AndAlso Me.chkDataSource.Enabled)
            End With


            ' CheckUnique fills msg with the reason when it returns False, and the dialog stays
            ' open so the user can change the definition.
            If (Me.m_oESWebApiRepo.CheckUnique(Me.m_oESWebApi, msg) = False) Then
                ErrorControl.EchoError(-1, msg, "", True, 0)
                Return
            End If

            ' An empty m_sName marks a new WebApi, which is added; otherwise the existing one is
            ' updated. m_sName takes the saved name only after the repository call succeeds.
            If (Me.m_sName = "") Then
                If (Me.m_oESWebApiRepo.Add(Me.m_oESWebApi, False) = False) Then
                    ErrorControl.EchoError(Me.m_oESWebApiRepo.ErrInfo, 0)
                    Return
                End If

            Else
                If (Me.m_oESWebApiRepo.Update(Me.m_oESWebApi) = False) Then
                    ErrorControl.EchoError(Me.m_oESWebApiRepo.ErrInfo, 0)
                    Return
                End If
            End If
            Me.m_sName = Me.m_oESWebApi.Name
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try


    End Sub

    ''' <summary>
    ''' The flags set through NeedRefreshJson decide which side is rebuilt: bParam for the request
    ''' grid, bRes for the response grid. For each side the field paths in column 2 go to
    ''' m_oESWebApi.RefreshJson, True for request and False for response. When that returns True,
    ''' every row is given its tab's path and type from the object.
    ''' </summary>
    Private Sub RefreshJson()

        Dim bParam As Boolean
        Dim bRes As Boolean
        Me.NeedRefreshJson(bParam, bRes)

        If (bParam OrElse bRes) Then
            Dim list As New List(Of String)

            If (bParam) Then
                For index = 0 To Me.grdRequest.RowCount - 1
                    list.Add(Me.grdRequest.Text(index, 2))
                Next

                If (Me.m_oESWebApi.RefreshJson(list, True)) Then
                    If (bParam) Then
                        For index = 0 To Me.grdRequest.RowCount - 1
                            ' GetTabByFldPath finds the tab owning the row's field; request rows
                            ' take the tab path in column 9 and the type in column 8, and column
                            ' 10 is set to 0.
                            Dim tab As ESWebApiTab = Me.m_oESWebApi.RequestTabs.GetTabByFldPath(Me.grdRequest.Text(index, 2))
                            Me.grdRequest.Text(index, 9) = tab.TabPath
                            Me.grdRequest.Text(index, 8) = tab.TabType
                            Me.grdRequest.Text(index, 10) = 0


                        Next
                    End If
                End If
            End If

            list = New List(Of String)
            '更新结果
            If (bRes) Then
                For index = 0 To Me.grdResponse.RowCount - 1
                    list.Add(Me.grdResponse.Text(index, 2))
                Next

                If (Me.m_oESWebApi.RefreshJson(list, False)) Then
                    If (bRes) Then
                        For index = 0 To Me.grdResponse.RowCount - 1
                            ' Response columns are shifted by one: the tab path goes to 10 and the
                            ' type to 9, and column 12 is set to 0.
                            Dim tab As ESWebApiTab = Me.m_oESWebApi.ResponseTabs.GetTabByFldPath(Me.grdResponse.Text(index, 2))
                            Me.grdResponse.Text(index, 10) = tab.TabPath
                            Me.grdResponse.Text(index, 9) = tab.TabType
                            Me.grdResponse.Text(index, 12) = 0


                        Next

                    End If
                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' Copies the grids into m_oESWebApi. Request-parameter and response rows update tabs and
    ''' fields already in the object, found by the table path and field path in the grid. Headers,
    ''' query parameters and path parameters are rebuilt, reusing matching field objects, and are
    ''' set to Nothing when they have no entries.
    ''' </summary>
    Private Sub SaveData()
        Dim ddList As ESDataDomains = Me.m_oDDs
        Dim fld As ESWebApiFld
        Dim tab As ESWebApiTab
        Dim ddomain As ESDataDomain
        Dim oldFlds As ESWebApiFld() = Nothing

        Dim iCount As Integer = Me.grdRequest.RowCount
        If (iCount > 0) Then
            For i = 0 To iCount - 1
                ' GetTabByPath and GetFldByPath use the paths RefreshJson wrote, so each row's tab
                ' and field must already exist in RequestTabs; data type, base type, inner type
                ' and length all come from the data domain named in column 4.
                tab = Me.m_oESWebApi.RequestTabs.GetTabByPath(Me.grdRequest.Text(i, 9))
                tab.TabName = PubFunc.ClearSpecChar(Me.grdRequest.Text(i, 1))
                fld = tab.Flds.GetFldByPath(Me.grdRequest.Text(i, 2))

                ddomain = ddList.Item(Me.grdRequest.Text(i, 4))
                fld.DataType = Me.grdRequest.Text(i, 4)
                fld.BaseType = ddomain.BaseType
                fld.InnerType = ddomain.InnerType
                fld.L = ddomain.DataLen
                fld.DefaultVal = Me.grdRequest.Text(i, 5)
                fld.FldName = PubFunc.ClearSpecChar(Me.grdRequest.Text(i, 3))
                ' Column 11 must hold a value CBool accepts, such as "True" or "False".
                fld.IgnoreQuotation = CBool(Me.grdRequest.Text(i, 11))
            Next
        End If

        '更新请求体-请求头
        iCount = Me.grdRequestHeaders.RowCount
        If (iCount > 0) Then
            oldFlds = Nothing

            ' The headers tab is created with path and name "headers" the first time; otherwise
            ' its current fields are kept in oldFlds and the list is emptied, so the result
            ' follows grid order and rows removed from the grid drop out.
            If (Me.m_oESWebApi.RequestHeaders Is Nothing) Then
                tab = New ESWebApiTab("headers", CESEnum_WebApiTabType.Request)
                tab.IsRequest = True
                tab.TabName = "headers"
                Me.m_oESWebApi.RequestHeaders = tab
            Else
                tab = Me.m_oESWebApi.RequestHeaders
                oldFlds = tab.Flds.ToArray()
                tab.Flds.Clear()
            End If

            For i = 0 To iCount - 1

                fld = Nothing
                If oldFlds IsNot Nothing Then
                    ' A field whose FldPath equals the row's column 2 is reused, keeping any
                    ' properties this loop does not set; otherwise a new field is made with that
                    ' path.
                    For Each item As ESWebApiFld In oldFlds

                        If item.FldPath = Me.grdRequestHeaders.Text(i, 2) Then
                            fld = item
                            Exit For
                        End If
                    Next
                End If

                If fld Is Nothing Then
                    fld = New ESWebApiFld(Me.grdRequestHeaders.Text(i, 2))
                End If
                ' Columns 7 and 6 hold the field and table ids and must be numeric for CInt.
                fld.ApiFId = CInt(Me.grdRequestHeaders.Text(i, 7))
                fld.ApiTId = CInt(Me.grdRequestHeaders.Text(i, 6))
                tab.Flds.Add(fld)
                ddomain = ddList.Item(Me.grdRequestHeaders.Text(i, 4))
                fld.DataType = Me.grdRequestHeaders.Text(i, 4)
                fld.BaseType = ddomain.BaseType
                fld.InnerType = ddomain.InnerType
                fld.L = ddomain.DataLen
                fld.DefaultVal = Me.grdRequestHeaders.Text(i, 5)
                fld.FldName = PubFunc.ClearSpecChar(Me.grdRequestHeaders.Text(i, 3))
            Next
        Else
            ' With no header rows the object keeps no headers tab at all.
            Me.m_oESWebApi.RequestHeaders = Nothing
        End If

        '更新请求体-查询参数
        iCount = Me.grdRequestQuery.RowCount
        If (iCount > 0) Then
            oldFlds = Nothing

            ' Same rebuild as for headers, for a tab with path and name "urlParam".
            If (Me.m_oESWebApi.RequestQueryParams Is Nothing) Then
                tab = New ESWebApiTab("urlParam", CESEnum_WebApiTabType.Request)
                tab.IsRequest = True
                tab.TabName = "urlParam"
                Me.m_oESWebApi.RequestQueryParams = tab
            Else
                tab = Me.m_oESWebApi.RequestQueryParams
                oldFlds = tab.Flds.ToArray()
                tab.Flds.Clear()
            End If

            For i = 0 To iCount - 1

                fld = Nothing
                If oldFlds IsNot Nothing Then
                    For Each item As ESWebApiFld In oldFlds
                        If item.FldPath = Me.grdRequestQuery.Text(i, 2) Then
                            fld = item
                            Exit For
                        End If
                    Next
                End If

                If fld Is Nothing Then
                    fld = New ESWebApiFld(Me.grdRequestQuery.Text(i, 2))
                End If
                fld.ApiFId = CInt(Me.grdRequestQuery.Text(i, 7))
                fld.ApiTId = CInt(Me.grdRequestQuery.Text(i, 6))
                tab.Flds.Add(fld)
                ddomain = ddList.Item(Me.grdRequestQuery.Text(i, 4))
                fld.DataType = Me.grdRequestQuery.Text(i, 4)
                fld.BaseType = ddomain.BaseType
                fld.InnerType = ddomain.InnerType
                fld.L = ddomain.DataLen
                fld.DefaultVal = Me.grdRequestQuery.Text(i, 5)
                fld.FldName = PubFunc.ClearSpecChar(Me.grdRequestQuery.Text(i, 3))
            Next
        Else
            Me.m_oESWebApi.RequestQueryParams = Nothing
        End If


        ' Path parameters come from the URL text, not a grid: each placeholder becomes a field
        ' whose path and name are the whole match with braces, such as "{id}", and old fields are
        ' matched by FldName.
        Dim reg As Regex = New Regex("{\w+}")

        Dim mc As MatchCollection = reg.Matches(txtApiUrl.Text)
        If (mc.Count > 0) Then
            oldFlds = Nothing

            If (Me.m_oESWebApi.PathParams Is Nothing) Then
                tab = New ESWebApiTab("pathParam", CESEnum_WebApiTabType.Request)
                tab.IsRequest = True
                tab.TabName = "pathParam"
                Me.m_oESWebApi.PathParams = tab
            Else
                tab = Me.m_oESWebApi.PathParams
                oldFlds = tab.Flds.ToArray()
                tab.Flds.Clear()
            End If

            For Each m As Match In mc

                fld = Nothing
                If oldFlds IsNot Nothing Then
                    For Each item As ESWebApiFld In oldFlds
                        If item.FldName = m.Value Then
                            fld = item
                            Exit For
                        End If
                    Next
                End If

                If fld Is Nothing Then
                    fld = New ESWebApiFld(m.Value)
                End If

                tab.Flds.Add(fld)
                ' Every path parameter gets the data domain whose inner type is "nvarchar(100)"
                ' with base type String, in line with the 100-character limit Valid puts on
                ' placeholders.
                ddomain = ddList.GetByInnerType("nvarchar(100)")
                fld.DataType = ddomain.Name
                fld.BaseType = CESEnum_BaseType.String
                fld.InnerType = ddomain.InnerType
                fld.L = ddomain.DataLen
                fld.FldName = m.Value

            Next
        Else
            ' A URL without placeholders removes the path-parameter tab.
            Me.m_oESWebApi.PathParams = Nothing
        End If

        '保存响应体
        iCount = Me.grdResponse.RowCount
        If (iCount > 0) Then

            For i = 0 To iCount - 1
                ' Response rows find their tab by column 10, set the tab's DtId from column 11 and
                ' the field's SuccCode from column 5, which Valid requires to be non-empty on
                ' exactly one row.
                tab = Me.m_oESWebApi.ResponseTabs.GetTabByPath(Me.grdResponse.Text(i, 10))
                tab.TabName = PubFunc.ClearSpecChar(Me.grdResponse.Text(i, 1))
                tab.DtId = CInt(Me.grdResponse.Text(i, 11))
                fld = tab.Flds.GetFldByPath(Me.grdResponse.Text(i, 2))

                ddomain = ddList.Item(Me.grdResponse.Text(i, 4))
                fld.DataType = Me.grdResponse.Text(i, 4)
                fld.BaseType = ddomain.BaseType
                fld.InnerType = ddomain.InnerType
                fld.L = ddomain.DataLen
                fld.FldName = PubFunc.ClearSpecChar(Me.grdResponse.Text(i, 3))
                fld.SuccCode = Me.grdResponse.Text(i, 5)
            Next

        End If
    End Sub

    ''' <summary>
    ''' The current page must pass Valid before it is left. Steps 1 to 3 are the request sub-tabs
    ''' (parameters, query, headers) and 4 to 5 the response sub-tabs. Moving back inside a tab
    ''' control only changes its selected page, while steps 1, 4 and 6 call PreTab.
    ''' </summary>
    Private Sub wizardBar_preClick() Handles wizardBar.preClick
        '验证当前页面
        If (Me.Valid(Me.m_iCurrStep) = False) Then
            Return
        End If
        Select Case Me.m_iCurrStep
            Case 1
                Me.wizardBar.PreTab()
                Me.m_iCurrStep = 0
            Case 2
                Me.tabReq.SelectedTab = Me.tpgReqParam
                Me.m_iCurrStep = 1
            Case 3
                Me.tabReq.SelectedTab = Me.tpgReqQuery
                Me.m_iCurrStep = 2
            Case 4
                Me.wizardBar.PreTab()
                ' Landing back on the request page, the step follows the sub-tab left selected
                ' there: 1 for parameters, 3 for headers, otherwise 2.
                If (Me.tabReq.SelectedTab Is Me.tpgReqParam) Then
                    Me.m_iCurrStep = 1
                ElseIf (Me.tabReq.SelectedTab Is Me.tpgReqHeaders) Then
                    Me.m_iCurrStep = 3
                Else
                    Me.m_iCurrStep = 2
                End If
            Case 5
                Me.tabRes.SelectedTab = Me.tpgResJson
                Me.m_iCurrStep = 4
            Case 6
                Me.wizardBar.PreTab()
                ' Landing back on the response page, the step is 4 when the JSON sub-tab is
                ' showing, otherwise 5.
                If (Me.tabRes.SelectedTab Is Me.tpgResJson) Then
                    Me.m_iCurrStep = 4
                Else
                    Me.m_iCurrStep = 5
                End If
        End Select
        Return

    End Sub

    ''' <summary>
    ''' Fills cboRespTabName with the distinct non-empty subset names from column 1 of the response
    ''' grid, after a leading empty entry. With no response rows the combo is left cleared, without
    ''' the blank entry.
    ''' </summary>
    Private Sub InitCboRespTabName()
        Me.cboRespTabName.Clear()
        If (Me.grdResponse.RowCount = 0) Then
            Return
        End If
        ' str collects the names already added, joined by commas, and is checked first so repeated
        ' subset names are skipped.
        Dim str As String = ""
        Me.cboRespTabName.AddItem("", "", True)
        Dim s As String
        For i As Integer = 0 To Me.grdResponse.RowCount - 1
            s = Me.grdResponse.Text(i, 1)
            If (Not String.IsNullOrEmpty(s)) Then
                If (PubFunc.ItemExists(s, str, ",")) Then
                    Continue For
                End If
                Me.cboRespTabName.AddItem(s, s, True)
                PubFunc.AppItemToList(s, str, ",", False)
            End If
        Next
    End Sub

End Class
End Namespace
