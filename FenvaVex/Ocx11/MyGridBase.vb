Imports System.ComponentModel

''' <summary>
''' The product's grid: a DataGridView with a VB6-style API. Column numbers given to Text, AddCol
''' callers, SetDataSource's hidden list and the events are 1-based over the caller's own columns;
''' number 0 is the "_chkMultiSelect" check column that ChkMultiSelect puts in front of them.
''' The get_/set_ methods live in MyGrid because VB reserves those names beside a property of the
''' same class.
''' </summary>
Public Class MyGridBase
    Inherits DataGridView

    Friend Const ChkColName As String = "_chkMultiSelect"

    ''' <summary>Raised when the button of a pop cell is clicked.</summary>
    Public Event popup(ByVal sender As Object, ByVal e As BtnPopupEventArgs)
    ''' <summary>Raised when Delete is pressed on a pop cell: the caller clears the value.</summary>
    Public Event popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer)
    ''' <summary>Raised when the user picks an item in a drop-down cell.</summary>
    Public Event SelectedIndexChanged(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal itemData As Object, ByVal text As String)
    ''' <summary>Raised after a click on a check-box column's header has set every row.</summary>
    Public Event CheckBoxHeaderClicked(ByVal sender As Object, ByVal e As DataGridViewCheckBoxHeaderEventArgs)
    ''' <summary>Raised instead of sorting when AutoSort is off, so the caller can sort at the source.</summary>
    Public Event headerClicked(ByVal sortName As String, ByVal sortMode As SortOrder)

    Private ReadOnly m_oStyles As New Dictionary(Of DataGridViewColumn, MyGrid.CESEnum_GridColEditStyle)
    Private ReadOnly m_oItemData As New Dictionary(Of DataGridViewColumn, ArrayList)
    Private ReadOnly m_oHeaderChecked As New Dictionary(Of DataGridViewColumn, Boolean)
    Private ReadOnly m_oCheckedRows As New HashSet(Of Object)
    Private m_bChkMultiSelect As Boolean
    Private m_bAutoSort As Boolean = True

    Public Sub New()
        MyBase.New()
        Me.AllowUserToAddRows = False
        Me.AllowUserToDeleteRows = False
        Me.RowHeadersWidth = 24
    End Sub

#Region "Properties the designers set"
    ''' <summary>On: a header click sorts the rows here. Off: it raises headerClicked.</summary>
    <DefaultValue(True)>
    Public Property AutoSort As Boolean
        Get
            Return m_bAutoSort
        End Get
        Set(value As Boolean)
            m_bAutoSort = value
            For Each c As DataGridViewColumn In Columns
                ApplySortMode(c)
            Next
        End Set
    End Property

    ''' <summary>Puts the "_chkMultiSelect" check column in front of the caller's columns.</summary>
    Public Property ChkMultiSelect As Boolean
        Get
            Return m_bChkMultiSelect
        End Get
        Set(value As Boolean)
            m_bChkMultiSelect = value
            If value Then
                EnsureCheckColumn()
            ElseIf Columns.Contains(ChkColName) Then
                Columns.Remove(ChkColName)
            End If
        End Set
    End Property

    Public Property MultiSelectChecked As Boolean
    ''' <summary>A click on a check box commits it at once, so Checked and events see it.</summary>
    Public Property ClickCellToChecked As Boolean
    ''' <summary>Lets Ctrl+V write into pop cells.</summary>
    Public Property CanPaste2Popup As Boolean
    Public Property CtrlShiftSelectMode As Boolean
    Public Property DragOnlyRowHeader As Boolean
    Public Property FilteringEnabled As Boolean
    Public Property ImageValue As Image
    Public Property ValueIsIcon As Boolean

    ''' <summary>The value of the current cell.</summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property Value As Object
        Get
            If CurrentCell Is Nothing Then Return Nothing
            Return CurrentCell.Value
        End Get
        Set(value As Object)
            If CurrentCell IsNot Nothing Then CurrentCell.Value = value
        End Set
    End Property
#End Region

#Region "Column numbers"
    Private ReadOnly Property ChkOffset As Integer
        Get
            Return If(m_bChkMultiSelect AndAlso Columns.Contains(ChkColName), 1, 0)
        End Get
    End Property

    ''' <summary>The DataGridView index of caller column <paramref name="col"/>.</summary>
    Public Function ColumnIndex(ByVal col As Integer) As Integer
        Return col - 1 + ChkOffset
    End Function

    ''' <summary>The caller column number of DataGridView column <paramref name="index"/>.</summary>
    Public Function RealColumnIndex(ByVal index As Integer) As Integer
        Return index + 1 - ChkOffset
    End Function

    Private Function Cell(ByVal row As Integer, ByVal col As Integer) As DataGridViewCell
        Return Rows(row).Cells(ColumnIndex(col))
    End Function

    Private Function StyleOf(ByVal c As DataGridViewColumn) As MyGrid.CESEnum_GridColEditStyle
        Dim s As MyGrid.CESEnum_GridColEditStyle = MyGrid.CESEnum_GridColEditStyle.Text
        If c IsNot Nothing AndAlso m_oStyles.TryGetValue(c, s) Then Return s
        If TypeOf c Is DataGridViewCheckBoxColumn Then Return MyGrid.CESEnum_GridColEditStyle.CheckBox
        Return MyGrid.CESEnum_GridColEditStyle.Text
    End Function
#End Region

#Region "Columns"
    Private Sub EnsureCheckColumn()
        If Columns.Contains(ChkColName) Then Return
        Dim c As New DataGridViewCheckBoxColumn()
        c.Name = ChkColName
        c.HeaderText = ""
        c.Width = 24
        c.Frozen = False
        c.SortMode = DataGridViewColumnSortMode.NotSortable
        Columns.Insert(0, c)
    End Sub

    Private Sub ApplySortMode(ByVal c As DataGridViewColumn)
        If TypeOf c Is DataGridViewCheckBoxColumn Then
            c.SortMode = DataGridViewColumnSortMode.NotSortable
        ElseIf Not m_bAutoSort AndAlso c.SortMode = DataGridViewColumnSortMode.Automatic Then
            c.SortMode = DataGridViewColumnSortMode.Programmatic
        ElseIf m_bAutoSort AndAlso c.SortMode = DataGridViewColumnSortMode.Programmatic Then
            c.SortMode = DataGridViewColumnSortMode.Automatic
        End If
    End Sub

    ''' <summary>Removes every column and row (and the data source); the check column stays.</summary>
    Public Function ClearCols() As Boolean
        ' Scrolled back to the first column while the columns stand (OnResize takes the scroll bar's
        ' value): Mono's grid keeps its first shown column when they go, and paints from it.
        HorizontalScrollBar.Value = 0
        OnResize(EventArgs.Empty)
        Dim dv As DataView = TryCast(Me.DataSource, DataView)
        If dv IsNot Nothing Then RemoveHandler dv.ListChanged, AddressOf View_ListChanged
        Me.DataSource = Nothing
        Rows.Clear()
        Columns.Clear()
        m_oStyles.Clear()
        m_oItemData.Clear()
        m_oHeaderChecked.Clear()
        m_oCheckedRows.Clear()
        If m_bChkMultiSelect Then EnsureCheckColumn()
        Return True
    End Function

    ''' <summary>
    ''' Appends a column and returns its caller number. Width 0 hides it. The edit style picks the
    ''' cell kind (text, drop-down, check box, pop button, image, link); the data type sets how
    ''' values are sorted and shown.
    ''' </summary>
    Public Function AddCol(ByVal header As String, Optional ByVal width As Integer = 0,
                           Optional ByVal editStyle As MyGrid.CESEnum_GridColEditStyle = MyGrid.CESEnum_GridColEditStyle.Text,
                           Optional ByVal dataType As MyGrid.CESEnum_GridColDataType = MyGrid.CESEnum_GridColDataType.StringType,
                           Optional ByVal alignment As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft,
                           Optional ByVal decimals As Integer = -1,
                           Optional ByVal sortMode As DataGridViewColumnSortMode = DataGridViewColumnSortMode.Automatic,
                           Optional ByVal frozen As Boolean = False,
                           Optional ByVal resizable As Boolean = True,
                           Optional ByVal wrap As Boolean = False,
                           Optional ByVal format As String = "",
                           Optional ByVal imageLayout As DataGridViewImageCellLayout = DataGridViewImageCellLayout.Normal,
                           Optional ByVal password As Boolean = False,
                           Optional ByVal maxLength As Integer = 0) As Integer
        Dim c As DataGridViewColumn
        Select Case editStyle
            Case MyGrid.CESEnum_GridColEditStyle.CheckBox
                c = New DataGridViewCheckBoxColumn()
            Case MyGrid.CESEnum_GridColEditStyle.Combo, MyGrid.CESEnum_GridColEditStyle.CESGridCboText
                Dim cb As New DataGridViewComboBoxColumn()
                cb.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
                cb.FlatStyle = FlatStyle.Flat
                c = cb
            Case MyGrid.CESEnum_GridColEditStyle.Pop
                c = New DataGridViewPopButtonColumn()
            Case MyGrid.CESEnum_GridColEditStyle.ImageCell
                Dim ic As New DataGridViewImageColumn()
                ic.ImageLayout = imageLayout
                c = ic
            Case MyGrid.CESEnum_GridColEditStyle.LinkCell
                c = New DataGridViewLinkColumn()
            Case Else
                Dim tc As New DataGridViewTextBoxColumn()
                If maxLength > 0 Then tc.MaxInputLength = maxLength
                c = tc
        End Select
        c.HeaderText = header
        c.Name = If(header <> "" AndAlso Not Columns.Contains(header), header, "col" & Columns.Count)
        If width > 0 Then c.Width = width Else c.Visible = False
        c.ReadOnly = (editStyle = MyGrid.CESEnum_GridColEditStyle.None)
        c.DefaultCellStyle.Alignment = alignment
        c.DefaultCellStyle.WrapMode = If(wrap, DataGridViewTriState.True, DataGridViewTriState.False)
        If format <> "" Then
            c.DefaultCellStyle.Format = format
        ElseIf dataType = MyGrid.CESEnum_GridColDataType.ESGCDT_Number AndAlso decimals >= 0 Then
            c.DefaultCellStyle.Format = "N" & decimals
        End If
        Select Case dataType
            Case MyGrid.CESEnum_GridColDataType.ESGCDT_Number : c.ValueType = GetType(Double)
            Case MyGrid.CESEnum_GridColDataType.gDateTime : c.ValueType = GetType(DateTime)
        End Select
        c.Resizable = If(resizable, DataGridViewTriState.True, DataGridViewTriState.False)
        c.SortMode = sortMode
        Columns.Add(c)
        c.Frozen = frozen
        m_oStyles(c) = editStyle
        ApplySortMode(c)
        Return RealColumnIndex(c.Index)
    End Function

    ''' <summary>
    ''' Fills the items of column <paramref name="col"/> from CboItem entries; a column of another
    ''' kind becomes a drop-down column first, keeping its header, width, values and place.
    ''' </summary>
    Public Sub SetDropDown(ByVal col As Integer, ByVal items As ArrayList)
        Dim c As DataGridViewComboBoxColumn = TryCast(Columns(ColumnIndex(col)), DataGridViewComboBoxColumn)
        If c Is Nothing Then c = ToComboColumn(Columns(ColumnIndex(col)))
        ' Mono: a change of the items syncs the combo being edited, which fails while it has no value
        If IsCurrentCellInEditMode Then EndEdit()
        c.Items.Clear()
        Dim data As New ArrayList
        For Each o As Object In items
            Dim ci As CboItem = TryCast(o, CboItem)
            If ci IsNot Nothing Then
                c.Items.Add(ci.Text)
                data.Add(ci.Item)
            Else
                c.Items.Add(CStr(o))
                data.Add(o)
            End If
        Next
        m_oItemData(c) = data
    End Sub

    Private Function ToComboColumn(ByVal old As DataGridViewColumn) As DataGridViewComboBoxColumn
        Dim c As New DataGridViewComboBoxColumn()
        c.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
        c.FlatStyle = FlatStyle.Flat
        c.Name = old.Name
        c.HeaderText = old.HeaderText
        c.Width = old.Width
        c.Visible = old.Visible
        c.ReadOnly = old.ReadOnly
        c.SortMode = old.SortMode
        c.DefaultCellStyle = old.DefaultCellStyle
        Dim idx As Integer = old.Index
        Dim values As New List(Of Object)
        For Each r As DataGridViewRow In Rows
            values.Add(r.Cells(idx).Value)
        Next
        Columns.RemoveAt(idx)
        m_oStyles.Remove(old)
        Columns.Insert(idx, c)
        m_oStyles(c) = MyGrid.CESEnum_GridColEditStyle.Combo
        For i As Integer = 0 To values.Count - 1
            Rows(i).Cells(idx).Value = values(i)
        Next
        Return c
    End Function

    ''' <summary>Mono's column refuses a width under MinimumWidth (2 at least), where the callers hide a column
    ''' with Columns(i).Width = 0 (and Visible = False): a grid's column takes widths down to 0.</summary>
    Private Shared ReadOnly s_oMinWidth As Reflection.FieldInfo = GetType(DataGridViewColumn).GetField("minimumWidth", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    Protected Overrides Sub OnColumnAdded(ByVal e As DataGridViewColumnEventArgs)
        If s_oMinWidth IsNot Nothing Then s_oMinWidth.SetValue(e.Column, 0)
        MyBase.OnColumnAdded(e)
    End Sub

    Public Sub SetColumnWidth(ByVal col As Integer, ByVal width As Integer)
        Dim c As DataGridViewColumn = Columns(ColumnIndex(col))
        If width <= 0 Then
            c.Visible = False
        Else
            c.Visible = True
            c.Width = width
        End If
    End Sub

    Public ReadOnly Property HeaderText(ByVal col As Integer) As String
        Get
            Return Columns(ColumnIndex(col)).HeaderText
        End Get
    End Property

    ''' <summary>Sets the header of column <paramref name="col"/> (as the older grid's property setter was called).</summary>
    Public Sub set_HeaderText(ByVal col As Integer, ByVal text As String)
        Columns(ColumnIndex(col)).HeaderText = text
    End Sub

    ''' <summary>Sorts by the column named <paramref name="colName"/>; an unknown name leaves the order.</summary>
    Public Overloads Sub Sort(ByVal colName As String, ByVal order As SortOrder)
        If Not Columns.Contains(colName) OrElse order = SortOrder.None Then Return
        Sort(Columns(colName), If(order = SortOrder.Descending, System.ComponentModel.ListSortDirection.Descending, System.ComponentModel.ListSortDirection.Ascending))
    End Sub
#End Region

#Region "Data"
    ''' <summary>
    ''' Shows <paramref name="dt"/>: one column per table column, the columns numbered in
    ''' <paramref name="hiddenCols"/> (comma list, 1-based) hidden, sorted by
    ''' <paramref name="sortName"/>; <paramref name="dv"/> returns the view the rows come from.
    ''' </summary>
    Public Sub SetDataSource(ByVal dt As DataTable, Optional ByVal hiddenCols As String = "",
                             Optional ByVal sortName As String = "",
                             Optional ByVal sortOrder As SortOrder = SortOrder.None,
                             Optional ByVal dataFormat As Dictionary(Of String, String) = Nothing,
                             Optional ByVal autoSizeCols As Boolean = True,
                             Optional ByRef dv As DataView = Nothing,
                             Optional ByVal rowFilter As String = "",
                             Optional ByVal headerTexts As Dictionary(Of String, String) = Nothing)
        ClearCols()
        If dt Is Nothing Then Return
        dv = New DataView(dt)
        If Not String.IsNullOrEmpty(rowFilter) Then dv.RowFilter = rowFilter
        If Not String.IsNullOrEmpty(sortName) AndAlso sortOrder <> SortOrder.None AndAlso dt.Columns.Contains(sortName) Then
            dv.Sort = "[" & sortName & "]" & If(sortOrder = SortOrder.Descending, " DESC", " ASC")
        End If
        Me.AutoGenerateColumns = True
        Me.DataSource = dv
        AddHandler dv.ListChanged, AddressOf View_ListChanged
        Dim hidden As New HashSet(Of String)((If(hiddenCols, "")).Split(","c).Select(Function(s) s.Trim()))
        For Each c As DataGridViewColumn In Columns
            If c.Name = ChkColName Then Continue For
            m_oStyles(c) = If(TypeOf c Is DataGridViewCheckBoxColumn, MyGrid.CESEnum_GridColEditStyle.CheckBox, MyGrid.CESEnum_GridColEditStyle.None)
            c.ReadOnly = True
            If hidden.Contains(CStr(RealColumnIndex(c.Index))) Then c.Visible = False
            If dataFormat IsNot Nothing AndAlso dataFormat.ContainsKey(c.DataPropertyName) Then c.DefaultCellStyle.Format = dataFormat(c.DataPropertyName)
            If headerTexts IsNot Nothing AndAlso headerTexts.ContainsKey(c.DataPropertyName) Then c.HeaderText = headerTexts(c.DataPropertyName)
            ApplySortMode(c)
            If c.Name = sortName AndAlso sortOrder <> SortOrder.None Then c.HeaderCell.SortGlyphDirection = sortOrder
        Next
        If m_bChkMultiSelect Then Columns(ChkColName).ReadOnly = False
        If autoSizeCols Then AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
    End Sub

    ''' <summary>
    ''' Writes the values into row <paramref name="row"/> from column 1 on, adding rows as needed; an
    ''' omitted value leaves its cell as it is. One Object() stands for all values. In a grid with the
    ''' check column, a first value that is True/False or left out is the check column's (column 0).
    ''' </summary>
    Public Sub SetRow(ByVal row As Integer, Optional ByVal v1 As Object = Nothing, Optional ByVal v2 As Object = Nothing, Optional ByVal v3 As Object = Nothing, Optional ByVal v4 As Object = Nothing, Optional ByVal v5 As Object = Nothing, Optional ByVal v6 As Object = Nothing, Optional ByVal v7 As Object = Nothing, Optional ByVal v8 As Object = Nothing, Optional ByVal v9 As Object = Nothing, Optional ByVal v10 As Object = Nothing, Optional ByVal v11 As Object = Nothing, Optional ByVal v12 As Object = Nothing, Optional ByVal v13 As Object = Nothing, Optional ByVal v14 As Object = Nothing, Optional ByVal v15 As Object = Nothing, Optional ByVal v16 As Object = Nothing, Optional ByVal v17 As Object = Nothing, Optional ByVal v18 As Object = Nothing, Optional ByVal v19 As Object = Nothing, Optional ByVal v20 As Object = Nothing, Optional ByVal v21 As Object = Nothing, Optional ByVal v22 As Object = Nothing, Optional ByVal v23 As Object = Nothing, Optional ByVal v24 As Object = Nothing)
        Dim values() As Object = {v1, v2, v3, v4, v5, v6, v7, v8, v9, v10, v11, v12, v13, v14, v15, v16, v17, v18, v19, v20, v21, v22, v23, v24}
        If TypeOf v1 Is Object() AndAlso v2 Is Nothing Then values = DirectCast(v1, Object())
        If DataSource Is Nothing AndAlso row >= RowCount Then RowCount = row + 1
        Dim first As Integer = If(values.Length > 0 AndAlso (values(0) Is Nothing OrElse TypeOf values(0) Is Boolean), 0, ChkOffset)
        For i As Integer = 0 To Math.Min(values.Length, ColumnCount - first) - 1
            If values(i) Is Nothing Then Continue For
            SetCellValue(Rows(row).Cells(first + i), values(i))
        Next
    End Sub

    Private Sub SetCellValue(ByVal c As DataGridViewCell, ByVal v As Object)
        Dim l As ArrayList = Nothing
        If TypeOf c Is DataGridViewCheckBoxCell Then
            c.Value = ToBool(v)
            ' Mono writes a check box's editing value back on leaving it, so a cell being edited takes the new value there too.
            If c.IsInEditMode Then CType(c, DataGridViewCheckBoxCell).EditingCellFormattedValue = c.Value
        ElseIf TypeOf c Is DataGridViewComboBoxCell AndAlso v IsNot Nothing AndAlso m_oItemData.TryGetValue(c.OwningColumn, l) AndAlso FindData(l, v) >= 0 Then
            ' A drop-down cell given an item's data shows that item.
            c.Value = CType(c.OwningColumn, DataGridViewComboBoxColumn).Items(FindData(l, v))
        Else
            c.Value = v
        End If
        ' The editor of a cell being edited shows the new value (else it writes its old text back); a check box has no editor.
        If c.IsInEditMode AndAlso EditingControl IsNot Nothing Then RefreshEdit()
    End Sub

    Private Shared Function ToBool(ByVal v As Object) As Boolean
        If v Is Nothing OrElse v Is DBNull.Value Then Return False
        If TypeOf v Is Boolean Then Return CBool(v)
        Dim s As String = CStr(v).Trim()
        If s = "" Then Return False
        Dim d As Double
        If Double.TryParse(s, d) Then Return d <> 0
        Dim b As Boolean
        Return Boolean.TryParse(s, b) AndAlso b
    End Function

    ''' <summary>The text of a cell ("True"/"False" for a check box, a drop-down's item data (FormattedValue is the text shown), "" for no value, when the grid has no rows, for row -1 (no current row: the callers' "CurrentRowIndex < 0 Or Text(CurrentRowIndex, 1) = """ reads it) or for column 0, the row header).</summary>
    Public Overloads Property Text(ByVal row As Integer, ByVal col As Integer) As String
        Get
            If RowCount = 0 OrElse row < 0 OrElse ColumnIndex(col) < 0 Then Return ""
            Dim c As DataGridViewCell = Cell(row, col)
            If TypeOf c Is DataGridViewCheckBoxCell Then Return CStr(ToBool(c.Value))
            If c.Value Is Nothing OrElse c.Value Is DBNull.Value Then Return ""
            If TypeOf c Is DataGridViewComboBoxCell Then Return CStr(Value(row, col))
            Return CStr(c.Value)
        End Get
        Set(value As String)
            If RowCount = 0 Then Return ' as the getter: an empty grid has no current row to write
            SetCellValue(Cell(row, col), value)
        End Set
    End Property

    ''' <summary>The text of the current row's cell in column col.</summary>
    Public Overloads ReadOnly Property Text(ByVal col As Integer) As String
        Get
            Return Text(CurrentRowIndex, col)
        End Get
    End Property

    Private Shared Function FindData(ByVal l As ArrayList, ByVal v As Object) As Integer
        For i As Integer = 0 To l.Count - 1
            If l(i) IsNot Nothing AndAlso CStr(l(i)) = CStr(v) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>A cell's value; for a drop-down cell the data of the item it shows (set: the item with that data).</summary>
    Public Overloads Property Value(ByVal row As Integer, ByVal col As Integer) As Object
        Get
            Dim c As DataGridViewCell = Cell(row, col)
            Dim l As ArrayList = Nothing
            If TypeOf c Is DataGridViewComboBoxCell AndAlso m_oItemData.TryGetValue(c.OwningColumn, l) Then
                Dim i As Integer = CType(c.OwningColumn, DataGridViewComboBoxColumn).Items.IndexOf(c.Value)
                If i >= 0 AndAlso i < l.Count Then Return l(i)
            End If
            Return c.Value
        End Get
        Set(value As Object)
            SetCellValue(Cell(row, col), value)
        End Set
    End Property

    Public Function GetText(ByVal row As Integer, ByVal col As Integer) As String
        Return Text(row, col)
    End Function

    Public Property FormattedValue(ByVal row As Integer, ByVal col As Integer) As Object
        Get
            Return Cell(row, col).FormattedValue
        End Get
        Set(value As Object)
            SetCellValue(Cell(row, col), value)
        End Set
    End Property

    ''' <summary>The cell's value as being edited (before it is committed).</summary>
    Public ReadOnly Property EditedFormattedValue(ByVal row As Integer, ByVal col As Integer) As Object
        Get
            Return Cell(row, col).EditedFormattedValue
        End Get
    End Property

    Public Property CellReadonly(ByVal row As Integer, ByVal col As Integer) As Boolean
        Get
            Return Cell(row, col).ReadOnly
        End Get
        Set(value As Boolean)
            Cell(row, col).ReadOnly = value
        End Set
    End Property

    Public Property CheckedCell(ByVal row As Integer, ByVal col As Integer) As Boolean
        Get
            Return ToBool(Cell(row, col).EditedFormattedValue)
        End Get
        Set(value As Boolean)
            ' A check box being edited reads its editing value (EditedFormattedValue): the edit ends first.
            If Cell(row, col).IsInEditMode Then EndEdit()
            Cell(row, col).Value = value
        End Set
    End Property

    ''' <summary>The check column: "_chkMultiSelect" when on, else the first check-box column.</summary>
    Private Function CheckColumnNumber() As Integer
        If ChkOffset = 1 Then Return 0
        For Each c As DataGridViewColumn In Columns
            If TypeOf c Is DataGridViewCheckBoxColumn Then Return RealColumnIndex(c.Index)
        Next
        Return 0
    End Function

    ''' <summary>Whether row is checked; False in a grid without a check column (callers ask it with And, not AndAlso).</summary>
    Public Property Checked(ByVal row As Integer) As Boolean
        Get
            If ChkOffset = 0 AndAlso Not Columns.OfType(Of DataGridViewCheckBoxColumn)().Any() Then Return False
            Return CheckedCell(row, CheckColumnNumber())
        End Get
        Set(value As Boolean)
            CheckedCell(row, CheckColumnNumber()) = value
        End Set
    End Property

    Public ReadOnly Property CheckedRowsCount As Integer
        Get
            Dim n As Integer = 0
            For i As Integer = 0 To RowCount - 1
                If Checked(i) Then n += 1
            Next
            Return n
        End Get
    End Property

    ''' <summary>Sets check column <paramref name="col"/> of every row (or every visible row).</summary>
    Public Sub CheckedAllCol(ByVal col As Integer, ByVal value As Boolean, Optional ByVal onlyVisible As Boolean = True)
        EndEdit()
        For i As Integer = 0 To RowCount - 1
            If onlyVisible AndAlso Not Rows(i).Visible Then Continue For
            If Cell(i, col).ReadOnly Then Continue For
            CheckedCell(i, col) = value
        Next
    End Sub

    ''' <summary>The first row from <paramref name="startRow"/> whose column <paramref name="col"/> reads <paramref name="value"/>, or -1.</summary>
    Public Function FindRow(ByVal col As Integer, ByVal value As Object, Optional ByVal startRow As Integer = 0) As Integer
        Dim s As String = If(value Is Nothing, "", CStr(value))
        For i As Integer = Math.Max(0, startRow) To RowCount - 1
            If Text(i, col) = s Then Return i
        Next
        Return -1
    End Function
#End Region

#Region "Rows and selection"
    Public ReadOnly Property CurrentRowIndex As Integer
        Get
            If CurrentCell Is Nothing Then Return -1
            Return CurrentCell.RowIndex
        End Get
    End Property

    ''' <summary>Makes row <paramref name="row"/> the current and only selected row.</summary>
    Public Sub SelectedRow(ByVal row As Integer)
        If row < 0 OrElse row >= RowCount Then Return
        ClearSelection()
        Dim col As Integer = If(CurrentCell IsNot Nothing, CurrentCell.ColumnIndex, FirstVisibleColumn())
        If col >= 0 Then CurrentCell = Rows(row).Cells(col)
        Rows(row).Selected = True
    End Sub

    Private Function FirstVisibleColumn() As Integer
        Dim c As DataGridViewColumn = Columns.GetFirstColumn(DataGridViewElementStates.Visible)
        Return If(c Is Nothing, -1, c.Index)
    End Function

    Private Function SelectedRowIndexes() As List(Of Integer)
        Dim l As New List(Of Integer)
        For Each r As DataGridViewRow In SelectedRows
            l.Add(r.Index)
        Next
        If l.Count = 0 Then
            For Each c As DataGridViewCell In SelectedCells
                If Not l.Contains(c.RowIndex) Then l.Add(c.RowIndex)
            Next
        End If
        If l.Count = 0 AndAlso CurrentRowIndex >= 0 Then l.Add(CurrentRowIndex)
        l.Sort()
        Return l
    End Function

    Public ReadOnly Property FristSelectedRowIndex As Integer
        Get
            Dim l As List(Of Integer) = SelectedRowIndexes()
            Return If(l.Count = 0, -1, l(0))
        End Get
    End Property

    Public ReadOnly Property LastSelectedRowIndex As Integer
        Get
            Dim l As List(Of Integer) = SelectedRowIndexes()
            Return If(l.Count = 0, -1, l(l.Count - 1))
        End Get
    End Property

    Private Sub SwapRows(ByVal a As Integer, ByVal b As Integer)
        For i As Integer = 0 To ColumnCount - 1
            Dim t As Object = Rows(a).Cells(i).Value
            Rows(a).Cells(i).Value = Rows(b).Cells(i).Value
            Rows(b).Cells(i).Value = t
        Next
        Dim ra As Boolean = Rows(a).ReadOnly
        Rows(a).ReadOnly = Rows(b).ReadOnly
        Rows(b).ReadOnly = ra
    End Sub

    ''' <summary>Moves row <paramref name="row"/> (-1: the current row) up one place; returns its new index.</summary>
    Public Function UpRow(Optional ByVal row As Integer = -1) As Integer
        If row < 0 Then row = CurrentRowIndex
        If row <= 0 OrElse row >= RowCount Then Return row
        EndEdit()
        SwapRows(row, row - 1)
        SelectedRow(row - 1)
        Return row - 1
    End Function

    ''' <summary>Moves row <paramref name="row"/> (-1: the current row) down one place; returns its new index.</summary>
    Public Function DownRow(Optional ByVal row As Integer = -1) As Integer
        If row < 0 Then row = CurrentRowIndex
        If row < 0 OrElse row >= RowCount - 1 Then Return row
        EndEdit()
        SwapRows(row, row + 1)
        SelectedRow(row + 1)
        Return row + 1
    End Function

    Public Sub UpSelectedRows()
        Dim l As List(Of Integer) = SelectedRowIndexes()
        If l.Count = 0 OrElse l(0) = 0 Then Return
        EndEdit()
        For Each r As Integer In l
            SwapRows(r, r - 1)
        Next
        ReselectRows(l, -1)
    End Sub

    Public Sub DownSelectedRows()
        Dim l As List(Of Integer) = SelectedRowIndexes()
        If l.Count = 0 OrElse l(l.Count - 1) >= RowCount - 1 Then Return
        EndEdit()
        For i As Integer = l.Count - 1 To 0 Step -1
            SwapRows(l(i), l(i) + 1)
        Next
        ReselectRows(l, 1)
    End Sub

    Private Sub ReselectRows(ByVal l As List(Of Integer), ByVal delta As Integer)
        Dim col As Integer = If(CurrentCell IsNot Nothing, CurrentCell.ColumnIndex, FirstVisibleColumn())
        If col >= 0 Then CurrentCell = Rows(l(0) + delta).Cells(col)
        ClearSelection()
        For Each r As Integer In l
            Rows(r + delta).Selected = True
        Next
    End Sub

    ''' <summary>Colours rows <paramref name="row"/> to <paramref name="toRow"/> (one row when toRow is lower).</summary>
    Public Sub SetRowColor(ByVal row As Integer, Optional ByVal toRow As Integer = -1, Optional ByVal color As MyGrid.CESEnum_GrdColor = MyGrid.CESEnum_GrdColor.CESClr_Non)
        For i As Integer = row To Math.Max(row, toRow)
            If i < 0 OrElse i >= RowCount Then Continue For
            Rows(i).DefaultCellStyle.BackColor = If(color = MyGrid.CESEnum_GrdColor.CESClr_OK, Drawing.Color.Empty, Drawing.Color.LightPink)
        Next
    End Sub
#End Region

#Region "User actions"
    Protected Overrides Sub OnColumnHeaderMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
        Dim c As DataGridViewColumn = Columns(e.ColumnIndex)
        If TypeOf c Is DataGridViewCheckBoxColumn AndAlso e.Button = MouseButtons.Left Then
            Dim v As Boolean = True
            If m_oHeaderChecked.ContainsKey(c) Then v = Not m_oHeaderChecked(c)
            m_oHeaderChecked(c) = v
            CheckedAllCol(RealColumnIndex(c.Index), v, True)
            RaiseEvent CheckBoxHeaderClicked(Me, New DataGridViewCheckBoxHeaderEventArgs(RealColumnIndex(c.Index), If(v, CheckState.Checked, CheckState.Unchecked)))
            Return
        End If
        If Not m_bAutoSort AndAlso c.SortMode = DataGridViewColumnSortMode.Programmatic Then
            Dim order As SortOrder = If(c.HeaderCell.SortGlyphDirection = SortOrder.Ascending, SortOrder.Descending, SortOrder.Ascending)
            For Each o As DataGridViewColumn In Columns
                o.HeaderCell.SortGlyphDirection = SortOrder.None
            Next
            c.HeaderCell.SortGlyphDirection = order
            RaiseEvent headerClicked(If(c.DataPropertyName <> "", c.DataPropertyName, c.Name), order)
        End If
        MyBase.OnColumnHeaderMouseClick(e)
    End Sub

    Protected Overrides Sub OnCellMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
        MyBase.OnCellMouseClick(e)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        Dim c As DataGridViewColumn = Columns(e.ColumnIndex)
        If StyleOf(c) = MyGrid.CESEnum_GridColEditStyle.Pop AndAlso Not Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly Then
            Dim r As Rectangle = GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
            If e.X >= r.Width - DataGridViewPopButtonCell.ButtonWidth Then
                RaiseEvent popup(Me, New BtnPopupEventArgs(e.RowIndex, RealColumnIndex(e.ColumnIndex)))
            End If
        End If
    End Sub

    Private m_oEditValue As Object

    ''' <summary>Pop cells take no typing: their value comes from the popup.</summary>
    Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
        If StyleOf(Columns(e.ColumnIndex)) = MyGrid.CESEnum_GridColEditStyle.Pop Then e.Cancel = True
        MyBase.OnCellBeginEdit(e)
        m_oEditValue = Rows(e.RowIndex).Cells(e.ColumnIndex).Value
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        If CurrentCell IsNot Nothing AndAlso Not IsCurrentCellInEditMode Then
            Dim col As DataGridViewColumn = Columns(CurrentCell.ColumnIndex)
            If StyleOf(col) = MyGrid.CESEnum_GridColEditStyle.Pop AndAlso Not CurrentCell.ReadOnly Then
                If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
                    RaiseEvent popClear(CurrentCell.RowIndex, RealColumnIndex(CurrentCell.ColumnIndex))
                    e.Handled = True
                    Return
                ElseIf e.Control AndAlso e.KeyCode = Keys.V AndAlso CanPaste2Popup AndAlso Clipboard.ContainsText() Then
                    CurrentCell.Value = Clipboard.GetText()
                    e.Handled = True
                    Return
                End If
            End If
        End If
        MyBase.OnKeyDown(e)
    End Sub

    ''' <summary>A check box (with ClickCellToChecked) or a drop-down pick is committed at once.</summary>
    Protected Overrides Sub OnCurrentCellDirtyStateChanged(ByVal e As EventArgs)
        MyBase.OnCurrentCellDirtyStateChanged(e)
        If Not IsCurrentCellDirty Then Return
        If (ClickCellToChecked AndAlso TypeOf CurrentCell Is DataGridViewCheckBoxCell) OrElse TypeOf CurrentCell Is DataGridViewComboBoxCell Then
            CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Protected Overrides Sub OnEditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
        MyBase.OnEditingControlShowing(e)
        Dim cb As ComboBox = TryCast(e.Control, ComboBox)
        If cb IsNot Nothing AndAlso StyleOf(Columns(CurrentCell.ColumnIndex)) = MyGrid.CESEnum_GridColEditStyle.CESGridCboText Then
            cb.DropDownStyle = ComboBoxStyle.DropDown
        End If
    End Sub

    ''' <summary>The user's pick in a drop-down cell raises SelectedIndexChanged with the item's data.</summary>
    Private Sub RaiseComboChanged(ByVal row As Integer, ByVal col As DataGridViewComboBoxColumn)
        Dim t As String = Text(row, RealColumnIndex(col.Index))
        Dim index As Integer = col.Items.IndexOf(t)
        Dim data As Object = Nothing
        Dim l As ArrayList = Nothing
        If index >= 0 AndAlso m_oItemData.TryGetValue(col, l) AndAlso index < l.Count Then data = l(index)
        RaiseEvent SelectedIndexChanged(row, RealColumnIndex(col.Index), data, t)
    End Sub

    ''' <summary>A value not among a drop-down's items is shown as it is rather than failing.</summary>
    Protected Overrides Sub OnDataError(ByVal displayErrorDialogIfNoHandler As Boolean, ByVal e As DataGridViewDataErrorEventArgs)
        e.ThrowException = False
        MyBase.OnDataError(False, e)
    End Sub

    ''' <summary>Keeps the checks of the "_chkMultiSelect" column across a re-sort of bound rows.</summary>
    Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
        ' Mono commits the cell being edited on leaving it even when unchanged; as in .NET, that changes nothing.
        If e.RowIndex >= 0 AndAlso IsCurrentCellInEditMode AndAlso CurrentCell.RowIndex = e.RowIndex AndAlso CurrentCell.ColumnIndex = e.ColumnIndex Then
            If Object.Equals(CurrentCell.Value, m_oEditValue) Then Return
            m_oEditValue = CurrentCell.Value
        End If
        MyBase.OnCellValueChanged(e)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        Dim combo As DataGridViewComboBoxColumn = TryCast(Columns(e.ColumnIndex), DataGridViewComboBoxColumn)
        If combo IsNot Nothing AndAlso IsCurrentCellInEditMode AndAlso CurrentCell.RowIndex = e.RowIndex AndAlso CurrentCell.ColumnIndex = e.ColumnIndex Then
            RaiseComboChanged(e.RowIndex, combo)
        End If
        If Columns(e.ColumnIndex).Name = ChkColName Then
            Dim key As Object = RowKey(Rows(e.RowIndex))
            If ToBool(Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then m_oCheckedRows.Add(key) Else m_oCheckedRows.Remove(key)
        End If
    End Sub

    Protected Overrides Sub OnDataBindingComplete(ByVal e As DataGridViewBindingCompleteEventArgs)
        MyBase.OnDataBindingComplete(e)
        RestoreChecks()
    End Sub

    Private Sub View_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        If e.ListChangedType = System.ComponentModel.ListChangedType.Reset Then RestoreChecks()
    End Sub

    Private Sub RestoreChecks()
        If Not Columns.Contains(ChkColName) OrElse m_oCheckedRows.Count = 0 Then Return
        Dim idx As Integer = Columns(ChkColName).Index
        For Each r As DataGridViewRow In Rows
            r.Cells(idx).Value = m_oCheckedRows.Contains(RowKey(r))
        Next
    End Sub

    Private Shared Function RowKey(ByVal r As DataGridViewRow) As Object
        Dim drv As DataRowView = TryCast(r.DataBoundItem, DataRowView)
        If drv IsNot Nothing Then Return drv.Row
        Return r
    End Function
#End Region

End Class
