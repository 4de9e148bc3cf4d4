' Form that shows a DataTable in a grid with a row-count label and lets callers set its title and
' column headers. On load it hands the grid to the search control.
Namespace FenvaVex
Public Class frmPub_DataGrid

    Public Sub New()
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    ''' <summary>
    ''' 设置标题
    ''' </summary>
    ''' <param name="headerName">标题名称</param>
    Public Sub SetHeader(headerName As String)
        Me.Text = headerName
    End Sub

    ''' <summary>
    ''' 设置数据
    ''' </summary>
    ''' <param name="dt">数据</param>
    ''' <param name="hiddenCols">隐藏列的索引</param>
    Public Sub SetDataSource(dt As DataTable, Optional hiddenCols As String = "")
        Dim iCnt As Integer = 0

        ' A Nothing table leaves the grid as it was and reports a count of 0.
        If Not dt Is Nothing Then
            Grid.SetDataSource(dt, hiddenCols, "", SortOrder.None, Nothing)
            iCnt = dt.Rows.Count
        End If
        ' The label is built from a resource template and the row count.
        lblCnt.Text = ResourceControl.GetErrMsg(ResourceControl.LoadResString("R70300", "共 @ 条"), iCnt)
        Grid.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' 设置列名
    ''' </summary>
    ''' <param name="colNames">列名</param>
    ''' <param name="splitChar">分隔符</param>
    Public Sub SetColNames(colNames As String, Optional splitChar As String = ",")
        Dim arrNames() As String
        ' An empty or Nothing list returns without changing headers or visibility.
        If String.IsNullOrEmpty(colNames) Then Return
        arrNames = Split(colNames, splitChar)
        For i As Integer = 0 To Grid.ColumnCount - 1
            ' Names map to columns by position. With colNames A,B and three columns, columns 0 and
            ' 1 get A and B and column 2 is hidden; surplus names are ignored.
            If i > UBound(arrNames) Then
                Grid.Columns(i).Visible = False
            Else
                Grid.Columns(i).HeaderText = arrNames(i)
            End If
        Next
    End Sub

    Private Sub frmPub_DataGrid_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.uo_Search.Grid = Grid
    End Sub
End Class
End Namespace
