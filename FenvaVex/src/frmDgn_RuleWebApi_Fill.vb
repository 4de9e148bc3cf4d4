' Presents a modal dialog for mapping expressions onto the request fields of one web API, which is
' loaded by id through the repository. On load, the API's request tabs, plus its headers, query
' parameters and path parameters when present, each become a tab page holding a grid with one row
' per field. Rows are prefilled from the fill manner passed in, or else from the field's own ExpV
' value. On OK, every grid row with a non-empty expression is rebuilt into the fill manner, which
' ShowAndReturn hands back to the caller. Grids and tab pages share an index, so the selected tab
' index picks the grid.
Option Strict Off
Option Explicit On
Imports ESCommonScript
Imports ESFp32
Imports ESBP
Namespace FenvaVex
Friend Class frmDgn_RuleWebApi_Fill
	Inherits BaseDialogForm
	
    ''' <summary>
    ''' Text put in the second column of each row, between the expression and the field name.
    ''' </summary>
    Private Const cstLine As String = "->"
    ''数据源资源Id
    Private m_iWebApiIdDest As Integer
    ''数据源 usre的数据模板
    Private m_sDts As String
    ''规则资源Id
    Private m_sRtId As String

    ''填充方式
    Private m_oFillManner As ESRuleApi_FillManner
    '来源Api
    Private m_oApiDest As ESWebApi
    Private m_oESWebApiRepo As New ESWebApiRepo
    ''' <summary>
    ''' Column positions for grid.Text. The values follow the order of the columns added in InitGrid
    ''' and of the values passed to SetRow in FillGrd.
    ''' </summary>
    Private Enum CESEnum_GH
        Exp = 1 
        Line = 2
        FldName = 3
        FldIdDest = 4
        BaseType = 5
    End Enum
    
    ''布局需要 
    Private m_arrGrid(-1) As Ocx11.MyGrid
    ''' <summary>
    ''' These two arrays run in parallel with the tab pages. NewTabPageWithGrid appends to them in
    ''' the same order the pages are added, so tabs.SelectedIndex can index m_arrGrid.
    ''' </summary>
    Private m_arrTp(-1) As TabPage
    ''' <summary>
    ''' Stores the inputs in fields before ShowDialog, because the Load handler reads them. The
    ''' caller's fillManner variable is reassigned only when the dialog returns OK.
    ''' </summary>
    Public Function ShowAndReturn(ByVal rtId As String,  ByVal webApiIdDest As Integer,  ByRef fillManner As ESRuleApi_FillManner,  ByVal dts As String) As DialogResult
        m_sRtId = rtId
        m_iWebApiIdDest = webApiIdDest
        m_oFillManner = fillManner
        m_sDts = dts

        ShowAndReturn = Me.ShowDialog
        If ShowAndReturn = Windows.Forms.DialogResult.OK Then
            fillManner = m_oFillManner
        End If
    End Function
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub cmdExp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExp.Click
        Try
            PopExp(tabs.SelectedIndex)
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub
    ''' <summary>
    ''' MakeFillManner must run before the dialog closes, because ShowAndReturn returns
    ''' m_oFillManner as soon as ShowDialog ends.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        MakeFillManner()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmDgn_RuleWebApiWriter_Fill_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ''Conn
            m_oESWebApiRepo.Connect(g_newConnState, "", "")
            
            '''Init
            InitForm()
            
        Catch ex As Exception
            ' If the connection or InitForm fails, the grids may be missing or partial. Disabling
            ' OK and the expression button keeps MakeFillManner and PopExp from working on them.
            cmdOk.Enabled = False
            cmdExp.Enabled = False
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub InitForm()
        Dim n As Integer
        ' This local shadows the form's tabs control, so InitForm_Tabs has to use Me.tabs to reach
        ' the control.
        Dim tabs As ESWebApiTabs
        
        ''读取webApi定义
        m_oApiDest = m_oESWebApiRepo.GetOne(m_iWebApiIdDest,True)
        ' GetOne returns Nothing on failure. The repository's own error number and text are raised
        ' instead, and the Load handler catches them.
        If m_oApiDest Is Nothing Then
            Err.Raise(m_oESWebApiRepo.ErrNumber,, m_oESWebApiRepo.ErrDescription)
        End If
        ' Header, query and path parameter groups are appended after the request tabs, so they
        ' appear as the last tab pages.
        tabs = m_oApiDest.RequestTabs
        If Not m_oApiDest.RequestHeaders Is Nothing Then
            tabs.add(m_oApiDest.RequestHeaders)
        End If
        If Not m_oApiDest.RequestQueryParams Is Nothing Then
            tabs.add(m_oApiDest.RequestQueryParams)
        End If
        If Not m_oApiDest.PathParams Is Nothing Then
            tabs.add(m_oApiDest.PathParams)
        End If

        txtTmp.Text = m_oApiDest.Name
        
        ''初始化Form
        n = tabs.Count
        ' An API with no field groups at all is treated as an error, which leaves the dialog with
        ' OK disabled.
        If n=0 Then
            Err.Raise(-1,, LoadResString("85708", "WebApi未定义数据项"))
        End If
        
        InitForm_Tabs(n,tabs)
    End Sub
    
    Private Sub InitForm_Tabs(ByVal n As Integer,  ByRef tabs As ESWebApiTabs)
        Dim i As Integer
        
        ' Pages are cleared before being rebuilt from index 0. This keeps the page order equal to
        ' the order of the grids appended to m_arrGrid.
        Me.tabs.TabPages.Clear
        For i = 0 To n-1
            Me.tabs.TabPages.Add( NewTabPageWithGrid(tabs.Item(i)))
        Next
    End Sub
    Private Function NewTabPageWithGrid( ByRef tab As ESWebApiTab) As TabPage
        Dim tp As New TabPage
        Dim grid As New Ocx11.MyGrid

        
        ' Three tab names get localized captions: "urlParam", "headers" and "pathParam". Any other
        ' tab shows its own TabName.
        tp.Text = IIf(tab.TabName = "urlParam",LoadResString("23101", "参数"),tab.TabName )
        If tab.TabName = "headers" Then
            tp.Text = LoadResString("85650", "请求头") '请求头
        End If
        If tab.TabName = "pathParam" Then
            tp.Text = LoadResString("85673", "Path变量") 'Path变量
        End If

        tp.BackColor = Color.Transparent

        grid.Width = 200
        grid.Height = 100
        AddHandler grid.KeyDown, AddressOf grd_KeyDown
        AddHandler grid.popup, AddressOf grd_popup
        AddHandler grid.popClear,AddressOf grd_popClear

        ' Columns must exist before FillGrd calls SetRow on each row.
        InitGrid(grid)
        FillGrd(grid, tab)
        
        tp.Controls.Add (grid)

        grid.Top = 3
        grid.Left = 1
        grid.Anchor =  System.Windows.Forms.AnchorStyles.Top Or  System.Windows.Forms.AnchorStyles.Bottom Or  System.Windows.Forms.AnchorStyles.Left Or  System.Windows.Forms.AnchorStyles.Right

        ' Both arrays start empty (upper bound -1). Each call grows them by one and stores the new
        ' grid and page in the last slot.
        ReDim Preserve m_arrGrid(UBound(m_arrGrid)+1)
        ReDim Preserve m_arrTp(UBound(m_arrTp)+1)

        m_arrGrid(UBound(m_arrGrid)) = grid
        m_arrTp(UBound(m_arrTp)) = tp

        NewTabPageWithGrid = tp

    End Function


    Private Sub PopExp(ByVal index As Integer)
        'RtId UserDataDef TargetWebApiId DoubleIn DesKey
        'RtId m_sDts m_iWebApiIdDest DoubleIn m_sDesKey

        Dim dlg As frmDgn_Exp
        Dim iRow As Integer
        Dim grid As Ocx11.MyGrid
        Dim sTmp As String
        
        Try
            sTmp = ""

            dlg = New frmDgn_Exp
            dlg.Owner = Me
            grid = m_arrGrid(index)

            ' Exit Sub inside the Try still runs the Finally, so the dialog created above is
            ' disposed.
            If grid.RowCount = 0 Then Exit Sub
            
            iRow = grid.CurrentRowIndex
            If iRow < 0 Then Exit Sub
            
            
            sTmp = grid.Text(iRow, CESEnum_GH.Exp)
            
            ' The row's base type, the data template and the rule id are passed to the expression
            ' dialog. After OK, the edited expression is read back from sTmp.
            If dlg.ShowAndReturn(sTmp, False, Enum_ExpDataType.ED_Char, Enum_esExpUseFor.esExpUseFor_Formula Or Enum_esExpUseFor.esExpUseFor_MakeBPFld, grid.Text(iRow, CESEnum_GH.BaseType), m_sDts, m_sRtId, "", False, 0, "", "", "", "", False) = Windows.Forms.DialogResult.OK Then
                ' An expression that is only whitespace is stored as an empty string, so
                ' MakeFillManner skips that row.
                If Trim(sTmp) = "" Then
                    grid.Text(iRow, CESEnum_GH.Exp) = ""
                    grid.SetRowColor(iRow)
                    Exit Sub
                End If
                grid.Text(iRow, CESEnum_GH.Exp) = sTmp
                grid.SetRowColor(iRow)
            End If
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        Finally
            If Not dlg Is Nothing Then dlg.Dispose()
        End Try
    End Sub

    Private Sub InitGrid(ByRef grid As Ocx11.MyGrid)
        With grid
            ' Only the first column has a popup button, which raises grd_popup. The two zero-width
            ' columns hold the field id and base type out of sight.
            .AddCol(LoadResString("R25009", "提取数据..."), 240, Ocx11.MyGrid.CESEnum_GridColEditStyle.EGCE_PopBtn, Ocx11.MyGrid.CESEnum_GridColDataType.EGCD_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol("", 50, Ocx11.MyGrid.CESEnum_GridColEditStyle.EGCE_None, Ocx11.MyGrid.CESEnum_GridColDataType.EGCD_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(LoadResString("R25010", "目的字段"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.EGCE_None, Ocx11.MyGrid.CESEnum_GridColDataType.EGCD_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.EGCE_None, Ocx11.MyGrid.CESEnum_GridColDataType.EGCD_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.EGCE_None, Ocx11.MyGrid.CESEnum_GridColDataType.EGCD_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
        End With
    End Sub
    Private Sub FillGrd(ByRef grid As Ocx11.MyGrid, ByRef tab As ESWebApiTab)
        Dim i, j As Integer
        Dim fld As ESWebApiFld
        Dim tmp As String
        Dim tmp1 As String
        Dim bOverWrite As Boolean
        
        j = tab.Flds.Count
        '
        i = -1
        ' RowCount is reset and then grown by one on each loop pass. With 3 fields, i runs 0, 1, 2
        ' and RowCount ends at 3.
        grid.RowCount = 0
        
        tmp = ""
        tmp1 = ""
        bOverWrite = False

        For n As Integer = 0 To j - 1
            fld = tab.Flds.Item(n)
            i = i + 1
            grid.RowCount = i + 1
            
            ' A saved mapping for this field id takes priority and marks the row with a colour.
            ' Otherwise the field's ExpV default is shown without the colour.
            If m_oFillManner.ContainsId ( fld.ApiFId ) Then
                tmp = m_oFillManner.ItemById ( fld.ApiFId ).Expr
                grid.SetRowColor (i )
            Else
                '下面代码涉及主流程，不要修改
                If Not String.IsNullOrEmpty(fld.ExpV) Then
                    tmp = fld.ExpV
                Else
                    tmp = ""
                End If
            End If
            
            ' The hidden columns keep fld.ApiFId and the numeric BaseType, which MakeFillManner
            ' reads back when it rebuilds the fill manner.
            grid.SetRow(i, tmp,cstLine, fld.FldName,fld.ApiFId, CInt(fld.BaseType))

        Next


    End Sub
    
    Private Sub MakeFillManner()
        Dim grid As Ocx11.MyGrid
        Dim tmp As String
        Dim i,j As Integer

        Try

            With m_oFillManner
                ' The fill manner is rebuilt from scratch on every call, so a row whose expression
                ' was cleared drops its earlier mapping.
                .Clear 

                For i = 0 To UBound(m_arrGrid)
                    grid = m_arrGrid(i)
                    For j = 0 To grid.RowCount -1
                        tmp = grid.Text(j,CESEnum_GH.Exp)
                        
                        If tmp <> "" Then
                            ' A row is added only if its expression is non-empty. Its field id and
                            ' base type come back from the hidden columns as strings and are
                            ' converted with CInt and CType.
                            .Add(CInt(grid.Text(j, CESEnum_GH.FldIdDest)), grid.Text(j, CESEnum_GH.FldName), tmp, CType(grid.Text(j,CESEnum_GH.BaseType), CESEnum_BaseType))
                        End If
                    Next
                Next


                ' MakeDesc runs only after every grid has been scanned.
                .MakeDesc
            End With
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub grd_KeyDown(sender As Object, e As KeyEventArgs) Handles grd.KeyDown
        Dim grid As Ocx11.MyGrid
        
        If e.KeyCode = System.Windows.Forms.Keys.Delete Then
            ' The Delete key clears the expression cell of each selected row in the grid of the
            ' current tab. Field name, id and type stay unchanged.
            grid = m_arrGrid(tabs.SelectedIndex)
            
            If grid.RowCount =0 Then
                Exit Sub
            End If


            For n As Integer = 0 To  grid.SelectedRows.Count-1
                grid.Text (grid.SelectedRows(n).Index ,CESEnum_GH.Exp) = ""
            Next
        End If
    End Sub

    Private Sub grd_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grd.popup
        PopExp(tabs.SelectedIndex )
    End Sub
    Private Sub grd_popClear(ByVal rowIndex As Integer,  ByVal columnIndex As Integer) Handles grd.popClear
        ' Column 1 is the expression column (CESEnum_GH.Exp). Clearing it in the current tab's
        ' grid means MakeFillManner will leave that row out.
        m_arrGrid(tabs.SelectedIndex).Text (rowIndex ,1) = ""
    End Sub

End Class
End Namespace
