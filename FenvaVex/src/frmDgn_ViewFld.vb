' Lets the user edit the field list of an ESDBView in a grid and writes it back to the view on OK.
' Load fills the grid from the view's fields, keeping each field's loaded name and base type in
' zero-width columns. Add, delete, move, the expression editor popup and the batch selection
' dialog then edit the rows, and UpDownState runs after each change to match the up/down buttons
' to the current row. cmdOk runs Valid, then rebuilds the field collection from clones of the
' matching fields, setting only name, real name, expression, base type and order. ShowAndReturn
' must set m_oView before Load reads it.
Imports System.ComponentModel
Imports Ocx11

Namespace FenvaVex

Partial Friend Class frmDgn_ViewFld
    Inherits BaseDialogForm

    ''' <summary>
    ''' Column indexes into grd, in the same order as the AddCol calls in InitGrd; OldName and
    ''' BaseType are zero-width columns the user never edits.
    ''' </summary>
    Private Enum CESEnum_GrdCol

        Exp = 1         '表达式
        Fld = 2         '字段名
        OldName = 3     '原字段名
        BaseType = 4

    End Enum

    ''' <summary>
    ''' The view whose Fields InitGrd reads and cmdOk replaces; its BaseTables also feed the
    ''' expression editor and the batch selection dialog.
    ''' </summary>
    Private m_oView As ESDBView

    Public Overloads Function ShowAndReturn(ByRef view As ESDBView) As DialogResult
        m_oView = view
        ' Blocks until the dialog closes; the view is changed only by cmdOk assigning its Fields.
        ShowAndReturn = Me.ShowDialog()
        If ShowAndReturn = System.Windows.Forms.DialogResult.OK Then

        End If


    End Function


    '-------------------------------------------- 按钮相关事件


    Private Sub UpDownState(ByVal iRow As Integer)

        ' Up and Down are both disabled with zero or one row; otherwise the first row can only
        ' move down and the last row only up.
        If grd.RowCount <= 1 Then
            cmdUp.Enabled = False
            cmdDown.Enabled = False
        Else
            If iRow = 0 Then
                cmdUp.Enabled = False
                cmdDown.Enabled = True
            ElseIf iRow = grd.RowCount - 1 Then
                cmdUp.Enabled = True
                cmdDown.Enabled = False
            Else
                cmdUp.Enabled = True
                cmdDown.Enabled = True
            End If
        End If

    End Sub
    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click

        ' The new row has an empty OldName, so cmdOk treats it as a new field and reuses an
        ' existing field only if one already has the typed name.
        grd.RowCount = grd.RowCount + 1
        UpDownState(grd.CurrentRowIndex)

    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub cmdDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDel.Click

        Dim i As Integer
        If grd.RowCount = 0 Then Exit Sub
        ' Walks backwards so that removing a checked row does not shift the indexes of rows not
        ' yet visited.
        For i = grd.RowCount - 1 To 0 Step -1
            If grd.Checked(i) Then
                grd.Rows.RemoveAt(i)
            End If
        Next
        UpDownState(grd.CurrentRowIndex)

    End Sub
    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click

        grd.UpRow(-1)
        ' Button state is recomputed from whichever row the grid reports as current after the
        ' move.
        UpDownState(grd.CurrentRowIndex)

    End Sub
    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click

        grd.DownRow(-1)
        UpDownState(grd.CurrentRowIndex)


    End Sub
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

        If Not Valid() Then Exit Sub
        Dim i As Integer

        Dim oFlds As New ESDBFields
        Dim oFld As ESDBField

        ' On any error DialogResult is never set, so the dialog stays open. m_oView.Fields is only
        ' replaced after every row has been built, from copies of its fields, so until then the
        ' view is left as it was.
        On Error GoTo vbEHnd

        For i = 0 To grd.RowCount - 1


            ' A blank OldName marks a row added in this dialog; it is matched by its new name and
            ' gets a fresh ESDBField when none exists. Loaded rows are matched by their original
            ' name, so a renamed field still starts from the old field's settings.
            If grd.Text(i, CESEnum_GrdCol.OldName) = "" Then

                oFld = m_oView.Fields.Item(grd.Text(i, CESEnum_GrdCol.Fld))
                If oFld Is Nothing Then
                    oFld = New ESDBField
                End If

            Else
                oFld = m_oView.Fields.Item(grd.Text(i, CESEnum_GrdCol.OldName))
            End If
            oFld = oFld.Clone()

            With oFld

                .Name = PureString(grd.Text(i, CESEnum_GrdCol.Fld), "")
                ' The real name is the name wrapped in square brackets, so a field named Price
                ' gets [Price].
                .RealName = "[" & .Name & "]"
                .Expr = grd.Text(i, CESEnum_GrdCol.Exp)
                .BaseType = grd.Text(i, CESEnum_GrdCol.BaseType)

                ' The row position becomes the field order, so moving rows changes the order
                ' written back to the view.
                .No = i

            End With
            oFlds.Add(oFld)
        Next
        m_oView.Fields = oFlds

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

vbExit:
        oFlds = Nothing
        oFld = Nothing
        Exit Sub
vbEHnd:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume vbExit
    End Sub
    Private Sub frmDgn_ViewFld_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' A failure while filling the grid is reported, and the dialog still opens with whatever
        ' rows were loaded.
        On Error GoTo vbEHnd

        InitGrd()
        UpDownState(grd.CurrentRowIndex)
        Exit Sub
vbEHnd:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)

    End Sub

    '*****************************************Grid
    Private Sub InitGrd()

        Dim indexRow As Object
        Dim vRows As Integer
        With grd

            .RowCount = 0

            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R37026", "表达式"), 200, MyGrid.CESEnum_GridColEditStyle.CESEdt_EditableWithBtn, MyGrid.CESEnum_GridColDataType.CESChr, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R37027", "字段名"), 150, MyGrid.CESEnum_GridColEditStyle.CESEdt_TextEditable, MyGrid.CESEnum_GridColDataType.CESChr, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("oldName", 0, MyGrid.CESEnum_GridColEditStyle.CESEdt_Locked, MyGrid.CESEnum_GridColDataType.CESChr, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("baseType", 0, MyGrid.CESEnum_GridColEditStyle.CESEdt_Locked, MyGrid.CESEnum_GridColDataType.CESChr, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

        End With

        ' A view without fields leaves the grid empty.
        vRows = m_oView.Fields.Count
        If vRows = 0 Then Exit Sub

        grd.RowCount = vRows

        For indexRow = 0 To vRows - 1
            With m_oView.Fields.Item(indexRow)

                ' The name goes into both the field-name and OldName columns; only the first can
                ' be edited, so OldName keeps the loaded name for cmdOk to look up.
                grd.SetRow(indexRow, False, .expr, .Name, .Name, CInt(.BaseType))

            End With
        Next

    End Sub
    Private Function Valid() As Boolean

        Dim sErr As String
        Dim existSameName As Boolean
        Dim i, j As Integer
        Dim sNames As String
        Dim ChkResult As Boolean = False


        On Error GoTo vbErrHnd

        ' Each failure raises an error that the handler reports and turns into a False result. The
        ' first empty or invalid row stops the scan, while duplicate names are gathered across all
        ' rows and reported together at the end.
        If grd.RowCount = 0 Then
            Err.Raise(37028, , ResourceControl.LoadResString("R37028"))
        End If

        existSameName = False
        sNames = ""

        ' All rows are reset to the OK colour so that marks left by an earlier failed check are
        ' cleared.
        grd.SetRowColor(0, grd.RowCount - 1, MyGrid.CESEnum_GrdColor.CESClr_OK)
        For i = 0 To grd.RowCount - 1

            If grd.Text(i, CESEnum_GrdCol.Exp) = "" Or grd.Text(i, CESEnum_GrdCol.Fld) = "" Then
                Err.Raise(37029, , ResourceControl.LoadResString("R37029"))
            End If

            For j = i + 1 To grd.RowCount - 1

                ' Each name is compared, ignoring case, with the name and original name of every
                ' later row. For example, if row 0 is Price and row 2 is price, row 2 is marked
                ' and price is added to sNames. Matching a later row's original name catches a
                ' rename to a name that row still holds.
                If grd.Text(i, CESEnum_GrdCol.Fld).ToLower = grd.Text(j, CESEnum_GrdCol.Fld).ToLower OrElse grd.Text(i, CESEnum_GrdCol.Fld).ToLower = grd.Text(j, CESEnum_GrdCol.OldName).ToLower Then
                    existSameName = True
                    AppItemToList(grd.Text(j, CESEnum_GrdCol.Fld), sNames, ",", False)
                    grd.SetRowColor(j, 0, MyGrid.CESEnum_GrdColor.CESClr_Non)

                End If
            Next

            ' Naming rules come from Valid_ObjName; on failure the row is selected and its message
            ' is raised.
            If Not Valid_ObjName(grd.Text(i, CESEnum_GrdCol.Fld), sErr) Then
                grd.SelectedRow(i)
                Err.Raise(-1, , sErr)
            End If

        Next


        If existSameName Then
            Err.Raise(37040, , ResourceControl.GetErrMsg(ResourceControl.LoadResString("R37040"), sNames))
        End If

        ChkResult = True

vbNext:
        Valid = ChkResult

        Exit Function

vbErrHnd:
        ChkResult = False
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume vbNext

    End Function
    '############################################   移动事件
    Private Sub MoveRow(ByVal stepBy As Integer)

        ' Moves the current row by stepBy through DownRow, then refreshes the button state.
        grd.DownRow(stepBy)
        UpDownState(grd.CurrentRowIndex)

    End Sub


    '********************************************Grid事件
    Private Sub grd_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grd.popClear

        ' Clears the cell that the grid's clear action was raised for.
        grd.Text(rowIndex, columnIndex) = ""

    End Sub
    Private Sub grd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelectionChanged

        UpDownState(grd.CurrentRowIndex)

    End Sub
    Private Sub grd_popup(ByVal sender As System.Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grd.popup

        Dim UseFldAlias As Boolean
        ' The editor is opened expecting a string type; the type it returns on OK is stored in the
        ' BaseType column.
        Dim expDataType As Enum_ExpDataType = Enum_ExpDataType.AL_STRING '始终按字符串类型处理

        Dim expression As String = grd.Text(e.RowIndex, e.ColumnIndex)

        If New frmDgn_Exp().ShowAndReturn(expression, UseFldAlias, expDataType _
                                             , Enum_esExpUseFor.VIEWDEFINE _
                                             , Enum_ExpDataType.AL_STRING _
                                             , m_oView.BaseTables, "", "", False, 0, "", "", "", "") = System.Windows.Forms.DialogResult.OK Then

            grd.Text(e.RowIndex, e.ColumnIndex) = expression
            grd.Text(e.RowIndex, CESEnum_GrdCol.BaseType) = expDataType   '刷新基本类型

            ' With a field alias, the text after the first dot becomes the field name: T1.Price
            ' gives Price, and an expression without a dot leaves the name unchanged.
            If UseFldAlias Then
                Dim bb() As String
                bb = Split(expression, ".")

                If UBound(bb) > 0 Then
                    grd.Text(e.RowIndex, CESEnum_GrdCol.Fld) = bb(1)
                End If


            End If

        End If

    End Sub


    Private Sub btnBatchSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBatchSetting.Click
        Using oFrm As New frmDgn_SelectViewFld
        ' Hooked so the selection grid can pre-check the entries already in this dialog once it
        ' loads, and unhooked before the form is disposed.
        AddHandler oFrm.AfterGridLoad, AddressOf AfterGridLoad

        '打开字段选择窗体
        Dim selected As String = ""

        Dim sOrigNames As String = ""
        Dim i As Integer
        ' Collects the current expressions from column 1, which are used to skip selections
        ' already in the grid.
        For i = 0 To grd.RowCount - 1
            AppItemToList(grd.Text(i, 1), sOrigNames, ",", False)
        Next

        If oFrm.ShowAndReturn(m_oView.BaseTables, Enum_ExpDataType.AL_STRING, selected) = Windows.Forms.DialogResult.OK Then

            If String.IsNullOrEmpty(selected) Then
                Exit Sub
            End If

            ' Each comma-separated item has the form expression@type. An item such as T1.Qty@t
            ' adds a row with expression T1.Qty, base type t and field name Qty.
            Dim selectedArr() As String = selected.Split(",")

            For Each sAlias_DataType_FldName In selectedArr
                Dim arr() As String = sAlias_DataType_FldName.Split("@")

                ' Rows added here leave OldName blank, so cmdOk handles them as new fields.
                If Not ItemExists(arr(0), sOrigNames, ",") Then
                    grd.RowCount += 1
                    grd.Text(grd.RowCount - 1, 1) = arr(0)  '表达式
                    grd.Text(grd.RowCount - 1, CESEnum_GrdCol.BaseType) = arr(1) 'DataType
                    grd.Text(grd.RowCount - 1, 2) = arr(0).Split(".")(1)
                End If

            Next

        End If
        RemoveHandler oFrm.AfterGridLoad, AddressOf AfterGridLoad
        End Using
    End Sub

    ''' <summary>
    ''' Called by the selection form with its own grid. It checks each row of that grid whose value
    ''' in column 3 already appears as an expression in this dialog, so existing choices start out
    ''' checked.
    ''' </summary>
    Private Sub AfterGridLoad(grid As Ocx11.MyGrid)

        Dim sOrigNames As String = ""
        Dim i As Integer
        For i = 0 To grd.RowCount - 1
            AppItemToList(grd.Text(i, 1), sOrigNames, ",", False)
        Next

        If String.IsNullOrEmpty(sOrigNames) Then
            Exit Sub
        End If

        Dim j As Integer
        For j = 0 To grid.RowCount - 1

            If ItemExists(grid.Text(j, 3), sOrigNames, ",") Then
                grid.Checked(j) = True
            End If
        Next


    End Sub


End Class
End Namespace
