' Lets the user pick a standard for a field and, when that standard is a list, map the list's
' fields onto fill destinations in a grid. ShowAndReturn loads the caller's values into the form
' fields and shows the dialog modally. The Load handler then builds one grid row per destination
' and restores the saved mapping through SetListProp. On OK, GetListFill turns the grid back into
' a "listFld->destId,..." string, and the ByRef arguments are written back only for an OK result.
' The list definition is fetched through GetList, which keeps one copy per standard id.
Imports Ocx11
Imports MetroFramework

Namespace FenvaVex
Friend Class frmDgn_FldStds_Word
    Inherits BaseDialogForm

    ''' <summary>
    ''' Column positions used with grdList.Text and grdList.Value, in the same order the columns are
    ''' added in InitGrd.
    ''' </summary>
    Private Enum gh_grdList
        eColListFld = 1
        eColEqual
        eColDestName
        eColDestId
    End Enum

    ''' <summary>
    ''' Form heights before DPI scaling; the larger one makes room for the list tab.
    ''' </summary>
    Const cstMaxFormHeight As Short = 570
    Const cstMinFormHeight As Short = 170
    Const cstMaxButtonTop As Short = 700
    Const cstMinButtonTop As Short = 100

    Dim m_sFldName As String

    Dim m_iStdId As Integer
    Dim m_sStdName As String
    Dim m_iStdType As CESEnum_StdType
    Dim m_sStdTypes As String

    ''' <summary>
    ''' Saved mapping, formatted as comma-separated "listFldId-&gt;destId" pairs, for example
    ''' "5-&gt;12,7-&gt;3".
    ''' </summary>
    Dim m_sListFill As String

    Dim m_iCurrDestId As Integer
    Dim m_oFillDestList As Dictionary(Of Integer, String)

    ''' <summary>
    ''' Lists already loaded, keyed by the standard id as a string, so switching back to a standard
    ''' does not query the repository again.
    ''' </summary>
    Dim m_hLists As New Dictionary(Of String, ESStdList)


    Private Sub ShowControl(ByVal stdType As CESEnum_StdType)

        Dim bListSelect As Boolean

        bListSelect = (stdType = CESEnum_StdType.eStd_List)

        SSTab1.Visible = bListSelect

        ' The base height is scaled by the DPI factor, so a list standard at a factor of 1.5 gives
        ' CInt(570 * 1.5) = 855 pixels.
        Me.Height = CInt(IIf(bListSelect, cstMaxFormHeight, cstMinFormHeight) * ResourceControl.m_fDpi)


    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

        On Error GoTo L1

        ' With no standard chosen, the dialog stays open and returns nothing.
        If m_iStdId = 0 Then Exit Sub

        If m_iStdType = CESEnum_StdType.eStd_List Then
            m_sListFill = Me.GetListFill()
        Else
            m_sListFill = ""
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

L0:
        Exit Sub
L1:
        ' On error the dialog stays open, because Resume L0 skips the Close.
        ErrorControl.EchoError(Err.Number, Err.Description, "save", True, 0)
        Resume L0
    End Sub

    Private Sub cmdSelStd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelStd.Click

        On Error GoTo L1

        ' When the selection is cancelled, the current standard and mapping stay as they were.
        If Not CMControl.SelectStds(m_iStdId, m_sStdName, m_iStdType, m_sStdTypes, "", Nothing) Then
            Exit Sub
        End If

        txtStdName.Text = m_sStdName

        ' Old pairs refer to the previous list's fields, so clearing them makes SetListProp fall
        ' back to the default mapping for the current destination.
        m_sListFill = ""    '重新选择后，填充信息要清空

        Me.ShowControl(m_iStdType)

        Me.AddData()

L0:
        Exit Sub
L1:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        ' A failed selection leaves the form fields uncertain, so OK is disabled.
        cmdOk.Enabled = False
        Resume L0
    End Sub

    Private Sub AddData()

        If m_iStdType <> CESEnum_StdType.eStd_List Then Exit Sub

        Call SetListProp()

    End Sub

    Private Sub frmDgn_FldStds_Word_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo L0
        ' The grid columns and rows must exist before InitData, since SetListProp writes into
        ' those rows.
        InitGrd()
        InitData()

        Exit Sub
L0:
        cmdOk.Enabled = False
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    Private Sub InitData()

        txtFld.Text = m_sFldName
        txtStdName.Text = m_sStdName

        Me.ShowControl(m_iStdType)

        Me.ShowData()

    End Sub
    Private Sub ShowData()

        If m_iStdType = CESEnum_StdType.eStd_Nth_Ntuple Then

            ' For this standard type, the selection dialog opens at once instead of showing the
            ' stored value.
            cmdSelStd_Click(cmdSelStd, New System.EventArgs())

        ElseIf m_iStdType = CESEnum_StdType.eStd_List Then


            Call SetListProp()      '添加数据

        End If

    End Sub

    Private Sub InitGrd()
        Dim i, n, iDest As Integer
        '----------------------------------------------
        With grdList

            .ClearCols()

            .AddCol(ResourceControl.LoadResString("R25652", "列表返回字段"), 120, MyGrid.CESEnum_GridColEditStyle.eGridColEditStyle_ComBox, MyGrid.CESEnum_GridColDataType.eGridColDataType_String, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol("", 60, MyGrid.CESEnum_GridColEditStyle.eGridColEditStyle_None, MyGrid.CESEnum_GridColDataType.eGridColDataType_String, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("R58821", "填充目标"), 100, MyGrid.CESEnum_GridColEditStyle.eGridColEditStyle_None, MyGrid.CESEnum_GridColDataType.eGridColDataType_String, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal, False, 0)
            ' This column has zero width, but it still holds the destination id that GetListFill
            ' and SetListProp compare against.
            .AddCol("DestId", 0, MyGrid.CESEnum_GridColEditStyle.eGridColEditStyle_None, MyGrid.CESEnum_GridColDataType.eGridColDataType_String, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal, False, 0)

            .RowCount = 0
            ' Relies on ShowAndReturn having set m_oFillDestList before the dialog loads. The rows
            ' follow the dictionary's key order.
            n = m_oFillDestList.Count
            .RowCount = n

            For Each iDest In m_oFillDestList.Keys
                .SetRow(i, "", "-->", m_oFillDestList(iDest), iDest)
                i = i + 1
            Next

        End With
    End Sub

    Public Function ShowAndReturn(ByVal fldName As String, ByRef stdId As Integer, _
                                  ByRef stdName As String, ByRef stdType As CESEnum_StdType, _
                                  ByVal sStdTypes As String, ByVal currDestId As Integer, _
                                  ByVal fillDestList As Dictionary(Of Integer, String), _
                                  ByRef listFill As String) As Windows.Forms.DialogResult
        m_sFldName = fldName
        m_iStdId = stdId
        m_sStdName = stdName
        m_iStdType = stdType
        m_sListFill = listFill
        m_sStdTypes = sStdTypes
        m_iCurrDestId = currDestId
        m_oFillDestList = fillDestList

        ' Load runs inside ShowDialog and reads the fields assigned above, so they must be set
        ' first.
        Dim result As Windows.Forms.DialogResult = Me.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then

            stdId = m_iStdId
            stdName = m_sStdName
            stdType = m_iStdType
            listFill = m_sListFill

        End If

        Return result

    End Function

    Private Function GetListFill() As String

        Dim i, n As Integer
        Dim sFill As String  'iListFld->iDestId
        Dim list As ESStdList

        GetListFill = ""
        sFill = ""
        n = grdList.RowCount

        With grdList
            If n = 0 Then Exit Function

            list = Me.GetList()

            For i = 0 To n - 1

                ' A row whose list field is "0" (the empty dropdown entry) or blank is left out of
                ' the result.
                If .Text(i, gh_grdList.eColListFld) = "0" _
                                           Or .Text(i, gh_grdList.eColListFld) = "" Then
                Else

                    ' Only ids that still exist in the current list are kept. For example, rows
                    ' (5, dest 12), (0, dest 3) and (7, dest 4) give "5->12,7->4".
                    If Not IsNothing(list.ListFld(.Text(i, gh_grdList.eColListFld))) Then

                        If Len(sFill) > 0 Then sFill = sFill & ","

                        sFill = sFill & .Text(i, gh_grdList.eColListFld)

                        sFill = sFill & "->" & .Text(i, gh_grdList.eColDestId)

                    End If

                End If
            Next

            GetListFill = sFill
        End With

    End Function

    Private Sub SetListProp()
        Dim i, j, k As Integer
        Dim destFields() As String
        Dim hFill As Dictionary(Of String, String)
        Dim listId As ESStdList
        Dim retId As Integer
        listId = Me.GetList
        j = listId.CountListFld
        ''向列表找中填入数据
        Dim sDestFilled As String = ""
        ' The dropdown starts with the empty "0:" entry, so list field i sits at dropdown position
        ' i + 1, which btnMatch relies on.
        Dim strListFlds As String = "0:"
        For i = 0 To j - 1
            With listId.ListFld(i)
                strListFlds = strListFlds & "," & listId.ListFld(i).FldId & ":" & listId.ListFld(i).DispName


                ' If several fields are marked as return text, the last one checked provides
                ' retId.
                If (.IsReturnText) Then
                    retId = .FldId
                    sDestFilled = .FldId & "->" & m_iCurrDestId '初始设置默认值

                End If
            End With

        Next
        grdList.SetDropDown(gh_grdList.eColListFld, ModExp_Pub.SplitStrForCbo(strListFlds))
        hFill = New Dictionary(Of String, String)

        If Len(m_sListFill) > 0 Then

            ' Each pair "listFld->destId" is stored as hFill(destId) = listFld. For "5->12" that
            ' gives hFill("12") = "5". A destination id that appears twice makes Add raise an
            ' error.
            destFields = Split(m_sListFill, ",")

            For i = 0 To UBound(destFields)

                hFill.Add(Split(destFields(i), "->")(1), Split(destFields(i), "->")(0))
            Next
        End If

        '先把所有字段设置为空值0
        For i = 0 To grdList.RowCount - 1
            ' Every row starts at the empty entry, so destinations absent from the mapping show as
            ' unassigned.
            grdList.Value(i, gh_grdList.eColListFld) = 0
        Next

        ' With no saved mapping, only the row for the current destination is filled, with the
        ' list's return-text field, and the method returns right away.
        If Len(m_sListFill) = 0 Then

            For i = 0 To grdList.RowCount - 1

                If grdList.Text(i, gh_grdList.eColDestId) = m_iCurrDestId Then
                    grdList.Value(i, gh_grdList.eColListFld) = CLng(retId)

                    Exit Sub
                End If
            Next
        Else

            k = 0

            For i = 0 To grdList.RowCount - 1


                ' A row is restored only when its destination appears in the saved pairs and the
                ' saved list field still exists in this list.
                If hFill.ContainsKey(grdList.Text(i, gh_grdList.eColDestId)) Then

                    If Not IsNothing(listId.ListFld(hFill(grdList.Text(i, gh_grdList.eColDestId)))) Then
                        grdList.Value(i, gh_grdList.eColListFld) = CLng(hFill(grdList.Text(i, gh_grdList.eColDestId)))
                    End If


                    k = k + 1

                    ' The scan stops as soon as every saved pair has been matched to a row.
                    If k = hFill.Count Then Exit Sub

                End If

            Next
        End If

        grdList.AutoResizeColumns()

    End Sub

    Private Function GetList() As ESStdList
        Dim listNew As ESStdList
        Dim listRepo As New ESStdListRepo

        ' A cache hit returns the stored list without connecting to the repository.
        If m_hLists.ContainsKey(CStr(m_iStdId)) Then

            listNew = m_hLists(CStr(m_iStdId))
        Else

            listNew = New ESStdList

            listRepo.Connect(g_newConnState, "", "")
            listNew = listRepo.GetOne(m_iStdId)

            If listNew Is Nothing Then
                ' A missing list raises the repository's error number and text, which the callers'
                ' On Error handlers report.
                Err.Raise(listRepo.ErrNumber, Description:=listRepo.ErrDescription)
            End If

            m_hLists.Add(CStr(m_iStdId), listNew)
        End If

        GetList = listNew


    End Function

    Private Sub btnMatch_Click(sender As System.Object, e As System.EventArgs) Handles btnMatch.Click
        Dim list As ESStdList = GetList()
        For row As Integer = 0 To grdList.Rows.Count - 1
            ' Rows that already have a list field chosen are skipped, so matching by name never
            ' overwrites a choice.
            If grdList.Text(row, gh_grdList.eColListFld) <> "" AndAlso grdList.Text(row, gh_grdList.eColListFld) <> "0" Then Continue For

            For i As Integer = 0 To list.CountListFld - 1
                ' A list field matches a row when its display name equals the row's destination
                ' name exactly.
                If list.ListFld(i).DispName = grdList.Text(row, gh_grdList.eColDestName) Then


                    ' Cells(0) is the list-field column, the first one added in InitGrd, and the
                    ' combo box edit control exists only while that cell is being edited.
                    grdList.CurrentCell = grdList.Rows(row).Cells(0)

                    grdList.BeginEdit(False)


                    Dim box As DataGridViewComboBoxEditingControl = grdList.EditingControl
                    ' The +1 skips the empty "0:" entry at the top of the dropdown.
                    box.SelectedIndex = i + 1

                    '提交更改
                    grdList.CommitEdit(DataGridViewDataErrorContexts.CurrentCellChange)
                End If
            Next
        Next

    End Sub

    Private Sub grdList_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles grdList.KeyDown

        If e.KeyCode = Keys.Delete Then

            For i As Integer = 0 To grdList.SelectedRows.Count - 1
                ' Pressing Delete clears the list field of each selected row, so GetListFill
                ' leaves those destinations out.
                grdList.Text(grdList.SelectedRows(i).Index, gh_grdList.eColListFld) = ""

            Next
        End If
    End Sub
End Class
End Namespace
