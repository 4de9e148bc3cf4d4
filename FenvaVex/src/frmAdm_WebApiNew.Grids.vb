' Builds and fills the four field grids of the web API dialog: request body, request headers,
' query parameters and response. InitGrid first loads the data-type list from the data domains,
' then lays out each grid's visible and zero-width columns. The Show methods then clear a grid and
' write one row per field of m_oESWebApi, passing values to SetRow in the same column order
' InitGrid defined. They share m_arrFldType and m_iFirstStringIdx, which give a type to fields
' whose data type is blank.
Imports ESBaseWin03
Imports CommonDlg
Imports ES.Data.Adapter
Imports ES.Data.VariantValue
Imports Ocx11
Imports Ocx11.CESEnum

Namespace FenvaVex
Partial Public Class frmAdm_WebApiNew
    Inherits BaseDialogForm

    ''' <summary>
    ''' The type list must be loaded before the grids are built, because each grid's SetDropDown
    ''' call reads m_arrFldType. Zero-width columns keep each row's tab and field identifiers next
    ''' to the visible cells, and their positions must match the argument order in the Show methods'
    ''' SetRow calls.
    ''' </summary>
    Private Sub InitGrid()
        InitGrdFld_SetDataTypeCbo()

        With grdRequest
            .ClearCols()
            ' Only the request and response grids show the subset column. Their rows can come from
            ' several tabs, while headers and query each come from a single tab.
            .AddCol(ResourceControl.LoadResString("85635", "子集"), 120, MyGrid.CESEnum_GridColEditStyle.egeString, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '子集 
            .AddCol(ResourceControl.LoadResString("85636", "参数名"), 360, MyGrid.CESEnum_GridColEditStyle.egeString, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '参数名 
            .AddCol(ResourceControl.LoadResString("85637", "显示名"), 120, MyGrid.CESEnum_GridColEditStyle.egeString, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '显示名 
            .AddCol(ResourceControl.LoadResString("85616", "类型"), 100, MyGrid.CESEnum_GridColEditStyle.egeCombo, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '类型 
            .AddCol(ResourceControl.LoadResString("85617", "默认值"), 100, MyGrid.CESEnum_GridColEditStyle.egeString, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '默认值 
            .AddCol("ApiTId", 0)
            .AddCol("ApiFId", 0)
            .AddCol("TabType", 0)
            .AddCol("TabPath", 0)
            .AddCol("Manual", 0)
            ' The request grid shows this value as a visible checkbox. The header and query grids
            ' keep it in a zero-width IgnoreQuotation column, so all three grids still take the
            ' same 11 SetRow values.
            .AddCol(ResourceControl.LoadResString("R85692", "忽略引号"), 100, MyGrid.CESEnum_GridColEditStyle.egeCheckBox, , DataGridViewContentAlignment.MiddleCenter, , , , , False)            '忽略引号
            ' Clears any rows left from an earlier layout before the Show methods fill the grid
            ' again.
            .RowCount = 0

            .SetDropDown(4, m_arrFldType)
            .ChkMultiSelect = True
        End With

        With grdRequestHeaders
            .ClearCols()
            ' The subset column is hidden here but still holds the tab name, so the column indexes
            ' match the request grid.
            .AddCol(ResourceControl.LoadResString("85635", "子集"), 0)               '子集 
            .AddCol(ResourceControl.LoadResString("85636", "参数名"), 360, MyGrid.CESEnum_GridColEditStyle.egeString, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '参数名 
            .AddCol(ResourceControl.LoadResString("85637", "显示名"), 120, MyGrid.CESEnum_GridColEditStyle.egeString, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '显示名 
            .AddCol(ResourceControl.LoadResString("85616", "类型"), 100, MyGrid.CESEnum_GridColEditStyle.egeCombo, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '类型 
            .AddCol(ResourceControl.LoadResString("85617", "默认值"), 100, MyGrid.CESEnum_GridColEditStyle.egeString, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '默认值 
            .AddCol("ApiTId", 0)
            .AddCol("ApiFId", 0)
            .AddCol("TabType", 0)
            .AddCol("TabPath", 0)
            .AddCol("Manual", 0)
            .AddCol("IgnoreQuotation", 0)
            .RowCount = 0

            .SetDropDown(4, m_arrFldType)
            .ChkMultiSelect = True
        End With

        With grdRequestQuery
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("85635", "子集"), 0)               '子集 
            .AddCol(ResourceControl.LoadResString("85636", "参数名"), 360, MyGrid.CESEnum_GridColEditStyle.egeString, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '参数名 
            .AddCol(ResourceControl.LoadResString("85637", "显示名"), 120, MyGrid.CESEnum_GridColEditStyle.egeString, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '显示名 
            .AddCol(ResourceControl.LoadResString("85616", "类型"), 100, MyGrid.CESEnum_GridColEditStyle.egeCombo, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '类型 
            .AddCol(ResourceControl.LoadResString("85617", "默认值"), 100, MyGrid.CESEnum_GridColEditStyle.egeString, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '默认值 
            .AddCol("ApiTId", 0)
            .AddCol("ApiFId", 0)
            .AddCol("TabType", 0)
            .AddCol("TabPath", 0)
            .AddCol("Manual", 0)
            .AddCol("IgnoreQuotation", 0)
            .RowCount = 0

            .SetDropDown(4, m_arrFldType)
            .ChkMultiSelect = True
        End With

        With grdResponse
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("85635", "子集"), 120, MyGrid.CESEnum_GridColEditStyle.egeString, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '子集 
            .AddCol(ResourceControl.LoadResString("85636", "参数名"), 360, MyGrid.CESEnum_GridColEditStyle.egeString, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '参数名 
            .AddCol(ResourceControl.LoadResString("85637", "显示名"), 120, MyGrid.CESEnum_GridColEditStyle.egeString, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)            '显示名
            .AddCol(ResourceControl.LoadResString("85616", "类型"), 100, MyGrid.CESEnum_GridColEditStyle.egeCombo, , DataGridViewContentAlignment.MiddleCenter, , , , , False, , , True)           '类型 
            ' SuccCode stores the raw success condition in a hidden column. The next column, a
            ' button column, shows the text that Filter2Desc makes from it. The response grid has
            ' no default-value column, but adds a DtId column, for 12 columns in all.
            .AddCol("SuccCode", 0)
            .AddCol(ResourceControl.LoadResString("85618", "成功条件"), 100, MyGrid.CESEnum_GridColEditStyle.egeButton, , DataGridViewContentAlignment.MiddleCenter, , , , , False)            '成功条件 
            .AddCol("ApiTId", 0)
            .AddCol("ApiFId", 0)
            .AddCol("TabType", 0)
            .AddCol("TabPath", 0)
            .AddCol("DtId", 0)
            .AddCol("Manual", 0)
            .RowCount = 0

            .SetDropDown(4, m_arrFldType)
            .ChkMultiSelect = True
        End With
    End Sub

    ''' <summary>
    ''' Only domains that are not identity domains and are one of these kinds enter the type list:
    ''' String with LocType eNone, Integer, Picture or Text. AndAlso binds tighter than OrElse, so
    ''' the LocType test applies only to strings. For example, domains Integer A, String B and
    ''' String C give the list [A, B, C] with m_iFirstStringIdx = 1.
    ''' </summary>
    Private Sub InitGrdFld_SetDataTypeCbo()
        Dim iCnt As Integer
        Dim bStringFound As Boolean = False

        Try
            ' If the domains can't be read, the error is shown and the method returns, leaving
            ' m_arrFldType as it was.
            m_oDDs = SimpleQry.GetDataDomains
        Catch ex As Exception
            ErrorControl.EchoError(ex)
            Return
        End Try

        For iCnt = 0 To m_oDDs.Count - 1
            Dim poDD As ESDataDomain = m_oDDs.Item(iCnt)
            If Not poDD.IsIdentity Then
                If poDD.BaseType = CESEnum_BaseType.eString AndAlso poDD.LocType = CESEnum_LocType.eNone _
                    OrElse poDD.BaseType = CESEnum_BaseType.eInteger OrElse poDD.BaseType = CESEnum_BaseType.ePicture _
                    OrElse poDD.BaseType = CESEnum_BaseType.eText Then

                    m_arrFldType.Add(New Ocx11.CboItem(poDD.Name, poDD.Name))

                    ' This records the index of the first string domain only. If no string domain
                    ' qualifies, m_iFirstStringIdx stays unchanged, and blank types then show
                    ' whatever entry sits at that index.
                    If poDD.BaseType = CESEnum_BaseType.eString AndAlso m_iFirstStringIdx = 0 AndAlso Not bStringFound Then
                        m_iFirstStringIdx = m_arrFldType.Count - 1
                        bStringFound = True
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the fields of every request tab into a single flat list of rows. iRow keeps counting
    ''' across tabs, so the second tab's fields follow the first tab's. m_bShowData is True while
    ''' rows are written and False afterwards.
    ''' </summary>
    Private Sub ShowRequestGrid()
        grdRequest.RowCount = 0
        m_bShowData = True

        Dim iRow As Integer
        For Each poReqTab As ESWebApiTab In m_oESWebApi.RequestTabs
            For Each poFld As ESWebApiFld In poReqTab.Flds
                With grdRequest
                    .RowCount += 1
                    ' A blank or all-space DataType shows the first string type. The Manual column
                    ' is written as 0. IIf evaluates both branches, so m_arrFldType must have an
                    ' entry at m_iFirstStringIdx even when the field already has a type.
                    .SetRow(iRow, poReqTab.TabName, poFld.FldPath, poFld.FldName,
                            IIf(Trim(poFld.DataType) = "", CType(m_arrFldType(m_iFirstStringIdx), Ocx11.CboItem).Item, Trim(poFld.DataType)), poFld.DefaultVal,
                            poReqTab.ApiTId, poFld.ApiFId, poReqTab.TabType, poReqTab.TabPath, 0, poFld.IgnoreQuotation)
                End With
                iRow += 1
            Next
        Next

        m_bShowData = False
    End Sub

    ''' <summary>
    ''' Headers come from one optional tab. When RequestHeaders is Nothing the grid stays empty.
    ''' Unlike the body and response grids, this method leaves m_bShowData unchanged.
    ''' </summary>
    Private Sub ShowRequestHeadersGrid()
        grdRequestHeaders.RowCount = 0

        Dim iRow As Integer
        Dim poReqTab As ESWebApiTab
        Dim poFld As ESWebApiFld

        If m_oESWebApi.RequestHeaders IsNot Nothing Then
            poReqTab = m_oESWebApi.RequestHeaders
            For Each poFld In poReqTab.Flds
                With grdRequestHeaders
                    .RowCount += 1
                    .SetRow(iRow, poReqTab.TabName, poFld.FldPath, poFld.FldName,
                            IIf(Trim(poFld.DataType) = "", CType(m_arrFldType(m_iFirstStringIdx), Ocx11.CboItem).Item, Trim(poFld.DataType)), poFld.DefaultVal,
                            poReqTab.ApiTId, poFld.ApiFId, poReqTab.TabType, poReqTab.TabPath, 0, poFld.IgnoreQuotation)
                End With
                iRow += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Query parameters follow the same pattern as headers, using the single optional
    ''' RequestQueryParams tab.
    ''' </summary>
    Private Sub ShowRequestQueryGrid()
        grdRequestQuery.RowCount = 0

        Dim iRow As Integer
        Dim poReqTab As ESWebApiTab
        Dim poFld As ESWebApiFld

        If m_oESWebApi.RequestQueryParams IsNot Nothing Then
            poReqTab = m_oESWebApi.RequestQueryParams
            For Each poFld In poReqTab.Flds
                With grdRequestQuery
                    .RowCount += 1
                    .SetRow(iRow, poReqTab.TabName, poFld.FldPath, poFld.FldName,
                            IIf(Trim(poFld.DataType) = "", CType(m_arrFldType(m_iFirstStringIdx), Ocx11.CboItem).Item, Trim(poFld.DataType)), poFld.DefaultVal,
                            poReqTab.ApiTId, poFld.ApiFId, poReqTab.TabType, poReqTab.TabPath, 0, poFld.IgnoreQuotation)
                End With
                iRow += 1
            Next
        End If
    End Sub

    Private Sub ShowResponseGrid()
        grdResponse.RowCount = 0
        ' With no response tabs the grid stays empty, and the method returns before the response
        ' tab-name combo is refreshed.
        If m_oESWebApi.ResponseTabs.Count = 0 Then
            Return
        End If
        m_bShowData = True

        Dim iRow As Integer
        For Each poRespTab As ESWebApiTab In m_oESWebApi.ResponseTabs
            For Each poFld As ESWebApiFld In poRespTab.Flds
                With grdResponse
                    .RowCount += 1
                    ' Each row carries both the raw SuccCode and its Filter2Desc text, plus the
                    ' tab's DtId. Manual is written as 0 in the last column.
                    .SetRow(iRow, poRespTab.TabName, poFld.FldPath, poFld.FldName,
                        IIf(Trim(poFld.DataType) = "", CType(m_arrFldType(m_iFirstStringIdx), Ocx11.CboItem).Item, Trim(poFld.DataType)), poFld.SuccCode, Filter2Desc(poFld.SuccCode),
                        poRespTab.ApiTId, poFld.ApiFId, poRespTab.TabType, poRespTab.TabPath, poRespTab.DtId, 0)
                End With
                iRow += 1
            Next
        Next
        m_bShowData = False
        ' This runs only after the rows are filled, so the combo is rebuilt only when at least one
        ' response tab exists.
        InitCboRespTabName()
    End Sub

End Class
End Namespace
