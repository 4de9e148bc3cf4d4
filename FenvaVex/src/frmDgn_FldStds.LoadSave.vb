' Backs the field-standards dialog from loading through saving. On load it connects m_oRepo,
' builds the grids and copies the field's current standards into m_iStdType, m_sStdNames and the
' comma list m_sStdIds. Choosing another standard with cmdSelStd replaces those values, and
' AddData then loads that type's parts from m_oRepo into the grids or the sign tree. cmdOk_Click
' reads the controls back into a new ESRtFldStds list, stores it on m_oRf and saves it through
' m_oRepo.SaveStds. Every validation failure is raised as an error, so it lands in the method's On
' Error handler and the dialog stays open.
Option Strict Off
Option Explicit On

Imports ESMbCore12

Namespace FenvaVex
Partial Friend Class frmDgn_FldStds
    Inherits BaseDialogForm
    ''' <summary>
    ''' Each row is one 2D-barcode bind: cmdOk_Click reads column 2 as the bind name and column 4 as
    ''' the bound field id, where 0 means unbound.
    ''' </summary>
    Private WithEvents grd2dBarcodeBind As Ocx11.MyGrid
    Private WithEvents optUseType1 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents grdDynamic As Ocx11.MyGrid
    Private WithEvents chkDropDownMia As MetroFramework.Controls.MetroCheckBox

    ''' <summary>
    ''' Builds one ESRtFldStd for single-standard types, or one per grdDynamic row for the dynamic
    ''' branch. It validates the binds, saves, and closes with OK only if every step succeeds.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim oStds As ESRtFldStds
        Dim oStd As ESRtFldStd
        Dim oStd1 As ESRtFldStd
        Dim bRef As Boolean
        Dim iIdBindCount As Integer

        oStds = New ESRtFldStds
        oStd1 = New ESRtFldStd
        ' bRef records whether the field's OpCondSpec must be cleared after the list is built;
        ' each branch decides when to set it.
        bRef = False
        ' Errors raised by the RaiseError checks below, a failed save and the Throw from InitMax
        ' all jump to Save_Err, which reports them and skips the DialogResult and Close.
        On Error GoTo Save_Err
        GetValue()
        ' With no standard selected, nothing is saved and the dialog stays open.
        If m_sStdIds = "" Then Exit Sub
        If m_iStdType < CESEnum_StdType.Dynamic Then
            bRef = True
            oStd = New ESRtFldStd
            With oStd
                .StdId = m_sStdIds
                .StdName = m_sStdNames
                .StdType = m_iStdType
                If m_iStdType = CESEnum_StdType.Repeat Then
                    .StdValRefresh = chkRefresh.Checked
                End If
                If (m_iStdType = CESEnum_StdType.AutoID) Then
                    ' Switch returns the enum paired with the first checked option button, so
                    ' exactly one of the three is expected to be checked.
                    .AutoIdGen = Microsoft.VisualBasic.Interaction.Switch(_optAutoIdGen_0.Checked, CesEnum_AutoIdGen.IdGenMercury, _
                        _optAutoIdGen_1.Checked, CesEnum_AutoIdGen.IdGenCalcMax, _
                        _optAutoIdGen_2.Checked, CesEnum_AutoIdGen.IdGenExp)
                    .NoBindNoId = chkNoBindNoId.Checked
                    .NewIdBindChg = chkNewIdBindChg.Checked
                End If
                If m_iStdType = CESEnum_StdType.Dropdown_List Then
                    .StdMia = chkDropDownMia.Checked
                End If
            End With
            oStds.Add(oStd)
            If m_iStdType = CESEnum_StdType.AutoID And m_oRf.HasBindFld Then
                Dim oIdBind As ESRtFldStd_BindTo

                ' Grid row i is paired with item i of m_oRf.FldIdBinds, so the grid rows must
                ' follow that list's order.
                For iIdBindCount = 0 To Me.grdAutoId.RowCount - 1 Step 1
                    oIdBind = m_oRf.FldIdBinds.Item(iIdBindCount)
                    ' Only rows of the bound style take the id and name from the grid. They must
                    ' have a target in column 6 or error 25684 is raised; other rows are added as
                    ' read.
                    If grdAutoId.Text(iIdBindCount, 4) = CesEnum_AutoIdGenBindType.IdGenStyleBinded Then
                        If Me.grdAutoId.Text(iIdBindCount, 6) = "" Then
                            ErrorControl.RaiseError(25684, "")
                        End If
                        With oIdBind
                            .BindRtfId = grdAutoId.Text(iIdBindCount, 6)
                            .BindRtfName = grdAutoId.Text(iIdBindCount, 3)
                        End With
                    End If
                    oStd.BindList.Add(oIdBind)
                Next
            End If
        ElseIf m_iStdType = CESEnum_StdType.Barcode_2d Then
            bRef = True
            oStd = New ESRtFldStd
            With oStd
                .StdId = m_sStdIds
                .StdName = m_sStdNames
                .StdType = m_iStdType
                .UseTypeOf2dBarcode = IIf(optUseType1.Checked, CesEnum_UseTypeOf2dBarcode.EsUseType1, CesEnum_UseTypeOf2dBarcode.EsUseType2)
                .StdValRefresh = chkRefresh.Checked
                .BarcodeMia = IIf(Me.chkInputStr.Checked, 1, 0)
                .BarcodeContainFldName = chkContainFldName.Checked
            End With
            oStds.Add(oStd)
            ' Bound names are kept as a comma list that starts with a sentinel entry. For example,
            ' after A and B are bound it is "REPEATTEST,A,B,", so a later row named A matches
            ' ",A," and raises 58800.
            Dim strBind As String = "REPEATTEST,"
            Dim blnSelect As Boolean = False
            Dim oIdBind2d As ESRtFldStd_BindTo

            For iIdBindCount = 0 To Me.grd2dBarcodeBind.RowCount - 1 Step 1
                oIdBind2d = m_oRf.FldIdBinds.Item(iIdBindCount)
                If InStr(strBind, "," & Me.grd2dBarcodeBind.Text(iIdBindCount, 2) & ",") > 0 Then
                    ErrorControl.RaiseError(58800, ResourceControl.LoadResString("R58800", "两个不同的表单变量不能绑定同一个字段"))
                End If
                ' Only rows with a nonzero bound id enter the duplicate list, so unbound rows may
                ' repeat a name.
                If Me.grd2dBarcodeBind.Text(iIdBindCount, 4) <> 0 Then
                    strBind = strBind & Me.grd2dBarcodeBind.Text(iIdBindCount, 2) & ","
                End If
                If Me.grd2dBarcodeBind.Text(iIdBindCount, 4) <> 0 Then
                    blnSelect = True
                End If
                With oIdBind2d
                    .BindRtfId = grd2dBarcodeBind.Text(iIdBindCount, 4)
                    .BindRtfName = grd2dBarcodeBind.Text(iIdBindCount, 2)
                End With
                oStd.BindList.Add(oIdBind2d)
            Next
            ' At least one row must be bound, otherwise error 25684 is raised.
            If blnSelect = False Then
                ErrorControl.RaiseError(25684, "")
            End If
        ElseIf m_iStdType = CESEnum_StdType.IDCardReader Then
            bRef = True
            oStd = New ESRtFldStd
            With oStd
                .StdId = m_sStdIds
                .StdName = m_sStdNames
                .StdType = m_iStdType
            End With
            oStds.Add(oStd)
            Dim oIdBind2d As ESRtFldStd_BindTo
            Dim strBind As String
            Dim blnSelect As Boolean
            strBind = ""
            blnSelect = False
            For iIdBindCount = 0 To Me.grdInfoCollection.RowCount - 1 Step 1
                oIdBind2d = m_oRf.FldIdBinds.Item(iIdBindCount)
                ' The same duplicate rule as the 2D barcode branch, but the list starts empty and
                ' uses the PubFunc list helpers. A name joins it whenever column 2 is not "0".
                If PubFunc.ItemExists(grdInfoCollection.Text(iIdBindCount, 2), strBind, ",") Then
                    ErrorControl.RaiseError(58800, ResourceControl.LoadResString("R58800", "两个不同的表单变量不能绑定同一个字段"))
                End If
                If Me.grdInfoCollection.Text(iIdBindCount, 2) <> "0" Then
                    PubFunc.AppItemToList(grdInfoCollection.Text(iIdBindCount, 2), strBind, ",", True)
                End If
                If Me.grdInfoCollection.Text(iIdBindCount, 4) <> 0 Then
                    blnSelect = True
                End If
                ' Row index 10 is checked separately: if it is bound, FldBaseType of its bound
                ' field must be BaseType_Oline, otherwise error 29448 is raised.
                If iIdBindCount = 10 Then
                    If Me.grdInfoCollection.Text(iIdBindCount, 4) <> 0 And FldBaseType(Me.grdInfoCollection.Text(iIdBindCount, 4)) <> CESEnum_BaseType.BaseType_Oline Then
                        ErrorControl.RaiseError(29448, ResourceControl.LoadResString("R29448", "照片只能与数据类型为图片的字段绑定"))
                    End If
                End If
                With oIdBind2d
                    .BindRtfId = grdInfoCollection.Text(iIdBindCount, 4)
                    .BindRtfName = grdInfoCollection.Text(iIdBindCount, 2)
                End With
                oStd.BindList.Add(oIdBind2d)
            Next
            If blnSelect = False Then
                ErrorControl.RaiseError(25684, "")
            End If
        ElseIf m_iStdType = CESEnum_StdType.Signature Then
            bRef = True
            oStd = New ESRtFldStd
            With oStd
                .StdId = m_sStdIds
                .StdName = m_sStdNames
                .StdType = m_iStdType
            End With
            Dim oSignBinds As ArrayList
            oSignBinds = New ArrayList

            Dim stemp As String
            Dim subBB As TreeNode
            Dim oNode As TreeNode
            ' The tree has two levels. Tables are keyed with a leading "T" and fields with a
            ' leading "F", so a checked child F5 under T12 yields "12.5".
            For Each subBB In tvSign.Nodes
                For Each oNode In subBB.Nodes
                    If oNode.Checked Then
                        oSignBinds.Add(Me.tvSign.GetKeyByNode(subBB).TrimStart("T") & "." & Me.tvSign.GetKeyByNode(oNode).TrimStart("F"))
                    End If
                Next
            Next

            ' Sorting puts the saved list in a fixed order regardless of the order the nodes were
            ' checked; entries are joined with "||".
            If oSignBinds.Count > 0 Then oSignBinds.Sort()

            m_sBindSignFlds = ""
            For Each stemp In oSignBinds
                PubFunc.AppItemToList(stemp, m_sBindSignFlds, "||", False)
            Next
            oStd.FldSign.BindRtfIds = m_sBindSignFlds
            oStd.FldSign.UseSignPad = Me.chkSignPad.Checked
            oStd.FldSign.UseHW = Me.chkHW.Checked
            oStds.Add(oStd)
        Else
            ' Each row of grdDynamic becomes one standard. Column 5 holds the id, 6 the type, 1
            ' the name and 4 the condition, with the other columns mapped to options.
            Dim iRow As Integer
            Dim iNo As Integer
            For iRow = 0 To Me.grdDynamic.RowCount - 1 Step 1
                oStd = New ESRtFldStd
                With oStd
                    .StdId = grdDynamic.Text(iRow, 5)
                    .StdName = grdDynamic.Text(iRow, 1)
                    .StdType = grdDynamic.Text(iRow, 6)
                    .StdFilter = grdDynamic.Text(iRow, 3)
                    .StdFilterSpec = grdDynamic.Text(iRow, 8)
                    .ListGrpSpec = grdDynamic.Text(iRow, 9)
                    .DtName = grdDynamic.Text(iRow, 7)
                    .TreeSeparateFill = grdDynamic.Text(iRow, 10)
                    .MultiSel = IIf(grdDynamic.Text(iRow, 11), 1, 0)
                    .ListFill = grdDynamic.Text(iRow, 12)
                    .FilterNoMatch = IIf(grdDynamic.Text(iRow, 15) = "1", 1, 0)
                    .TreeRtnType = IIf(grdDynamic.Text(iRow, 16) = "1", 1, 0)
                    .DistinctFromSelf = IIf(grdDynamic.Text(iRow, 17) = "1", 1, 0)
                    .CheckDescendant = CInt(IIf(grdDynamic.Text(iRow, 18) <> "0", 1, 0))
                    .StdMia = grdDynamic.Text(iRow, 19)
                    ' A CompositValue row with an empty condition is the default. It is allowed
                    ' only once, and a second one raises 25685. If it is the only row, the user is
                    ' told to set a condition and nothing is saved.
                    If m_iStdType = CESEnum_StdType.CompositValue Then
                        .OpCond = grdDynamic.Text(iRow, 4)
                        If .OpCond = "" Then
                            If Me.grdDynamic.RowCount = 1 Then
                                ErrorControl.EchoMsg(ResourceControl.LoadResString(29444, "请设置应用条件"))
                                Exit Sub
                            End If
                            iNo = iNo + 1
                            If iNo > 1 Then ErrorControl.RaiseError(25685, "")
                            ' The default gets No = RowCount and the rows after it shift down by
                            ' iNo. With three rows where row 1 is the default, the rows get No 0,
                            ' 3 and 1.
                            .No = grdDynamic.RowCount
                        Else
                            .No = iRow - iNo
                            If grdDynamic.Text(iRow, 13) = "" Then
                                ' For composite values, OpCondSpec is cleared only when a
                                ' conditioned row has an empty column 13; every other dynamic type
                                ' always clears it.
                                bRef = True
                            End If
                        End If
                    Else
                        bRef = True
                        .No = iRow
                    End If
                End With
                ' The default row is held in oStd1 and appended after the loop, so it is always
                ' the last item in the list.
                If oStd.OpCond = "" And m_iStdType = CESEnum_StdType.CompositValue Then
                    oStd1 = oStd
                Else
                    oStds.Add(oStd)
                End If
            Next
            If iNo > 0 Then
                oStds.Add(oStd1)
            End If
        End If
        With m_oRf
            .FldStdList = oStds
            If bRef Then
                .OpCondSpec = ""
            End If
        End With
        ' A failed save is turned into a VB error with the repository's number and text, which
        ' routes it to Save_Err.
        If Not m_oRepo.SaveStds(m_oRf) Then
            Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
        End If

        ' When an auto-id standard object is set, its counter is initialized through a separately
        ' connected repository. A failure there also aborts the close.
        If Not m_oStdAutoId Is Nothing Then
            m_oStdAutoIdRepo.Connect(g_newConnState, "", "")

            If Not m_oStdAutoIdRepo.InitMax(m_oStdAutoId) Then
                Throw New System.Exception(m_oStdAutoIdRepo.ErrDescription)
            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
Save_Exit:
        oStds = Nothing
        Exit Sub
Save_Err:
        ErrorControl.EchoError(Err.Number, Err.Description, "save", True, 0)
        Resume Save_Exit
    End Sub

    ''' <summary>
    ''' For types at or above Dynamic, GetValue first captures the current grid edits and m_iRow is
    ''' reset. SelectStds then works on a local copy, so m_sStdIds changes only when the selection
    ''' returns True.
    ''' </summary>
    Private Sub cmdSelStd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelStd.Click
        On Error GoTo SelStd_Err
        If m_iStdType >= CESEnum_StdType.Dynamic Then
            Call GetValue()
            m_iRow = -1
        End If
        Dim sStdIds As String = m_sStdIds
        If Not CMControl.SelectStds(m_oRf.Is2dBarcode, m_oRf.IsSignature, sStdIds, m_sStdNames, m_iStdType, m_sStdTypes, m_sStdDtName) Then Exit Sub
        m_sStdIds = sStdIds

        txtStdName.Text = m_sStdNames
        ShowControl(m_iStdType)
        Call AddData()

SelStd_Exit:
        Exit Sub
SelStd_Err:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        ' After an error OK is disabled, so a half-loaded selection cannot be saved.
        cmdOk.Enabled = False
        Resume SelStd_Exit
    End Sub

    ''' <summary>
    ''' Refreshes the type-specific controls after the standard type or ids change; repository
    ''' failures are raised as VB errors to the caller's handler.
    ''' </summary>
    Private Sub AddData()

        If m_iStdType = CESEnum_StdType.Repeat OrElse m_iStdType = CESEnum_StdType.Barcode_2d Then
            Me.chkRefresh.Checked = False
        End If

        If m_iStdType = CESEnum_StdType.Repeat Then
            Exit Sub
        End If
        ' A dropdown list needs no extra data here.
        If m_iStdType = CESEnum_StdType.Dropdown_List Then
        ElseIf m_iStdType = CESEnum_StdType.AutoID Then
            If Not m_oRepo.GetIdPart(m_oRf, m_sStdIds) Then
                Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
            End If


            ' With bound fields, CalcMax is preselected, Exp is offered, Mercury is disabled and
            ' NoBindNoId is checked and enabled. Without them it is the reverse, and Mercury is
            ' preselected.
            If m_oRf.HasBindFld Then
                _optAutoIdGen_1.Checked = True
            Else
                _optAutoIdGen_0.Checked = True
            End If
            Me.chkNoBindNoId.Checked = m_oRf.HasBindFld
            If m_oRf.HasBindFld Then
                _optAutoIdGen_2.Visible = True
            Else
                _optAutoIdGen_2.Visible = False
            End If
            If m_oRf.HasBindFld Then
                _optAutoIdGen_0.Enabled = False
            Else
                _optAutoIdGen_0.Enabled = True
            End If
            If m_oRf.HasBindFld Then
                chkNoBindNoId.Enabled = True
            Else
                chkNoBindNoId.Enabled = False
            End If
            ShowBindChg()
            ShowIdBinds()
        ElseIf m_iStdType = CESEnum_StdType.Barcode_2d Then
            If Not m_oRepo.Get2dBarcodePart(m_oRf, m_sStdIds) Then
                Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
            End If
            ShowFldBindsOf2dBarcode()
        ElseIf m_iStdType = CESEnum_StdType.IDCardReader Then
            If Not m_oRepo.GetInfoCollectionPart(m_oRf, CInt(m_sStdIds)) Then
                Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
            End If
            ShowFldBindsOfIdCardReader()
        ElseIf m_iStdType = CESEnum_StdType.Signature Then

            ' Saved sign binds are reloaded only if the field is already a signature field;
            ' otherwise m_sBindSignFlds keeps its current value.
            If m_oRf.StdType = CESEnum_StdType.Signature Then
                m_sBindSignFlds = m_oRf.FldStdList.Item(0).FldSign.BindRtfIds
                Me.chkSignPad.Checked = m_oRf.FldStdList(0).FldSign.UseSignPad
                Me.chkHW.Checked = m_oRf.FldStdList(0).FldSign.UseHW
            End If

            ShowFldBindsOfSignature(m_sBindSignFlds)

        Else

            Dim i As Integer
            Dim stdArray() As String
            Dim stdNamesArray() As String
            Dim stdDtsArray() As String
            Dim iRowExists As Integer

            iRowExists = -1
            ' The ids, names, table names and types are parallel comma lists, so index i refers to
            ' the same standard in each; the table-name list may be empty.
            stdArray = Split(m_sStdIds, ",")
            stdNamesArray = Split(m_sStdNames, ",")
            stdDtsArray = Split(m_sStdDtName, ",")
            Dim stdTypeArray() As String
            stdTypeArray = Split(m_sStdTypes, ",")
            Dim iRowFind As Integer

            Dim stdIndex As Integer
            stdIndex = UBound(stdArray)
            Call ShowOpCond()
            ' Rows whose id is no longer in m_sStdIds are removed, walking backwards so RemoveAt
            ' does not shift rows not yet visited.
            For i = grdDynamic.RowCount - 1 To 0 Step -1

                If InStr(1, "," & m_sStdIds & ",", "," & grdDynamic.Text(i, 5) & ",") <= 0 Then
                    grdDynamic.Rows.RemoveAt(i)
                End If

            Next

            ' Ids that have no row get a new row with default options. For example, with m_sStdIds
            ' "3,7" and rows for 3 and 5, row 5 is dropped and row 7 is added.
            For i = 0 To stdIndex
                iRowFind = grdDynamic.FindRow(5, stdArray(i), 0)
                If iRowFind = -1 Then
                    grdDynamic.RowCount = grdDynamic.RowCount + 1
                    iRowFind = grdDynamic.RowCount - 1

                    Dim sDtName As String

                    If m_sStdDtName = "" Then
                        sDtName = ""
                    Else
                        sDtName = stdDtsArray(i)
                    End If
                    Dim bMulti As Boolean
                    bMulti = True
                    ' Type 4 on a tree-style table is created with multi-select off; every other
                    ' new row starts with it on.
                    If CInt(stdTypeArray(i)) = 4 And m_oRt.Style = CESEnum_TabStyle.TabTree Then
                        bMulti = False
                    End If
                    Call SetDynamicRow(iRowFind, CInt(stdTypeArray(i)), stdArray(i), stdNamesArray(i), sDtName, "", "", "", "", 1, bMulti, "", "", 0, 0, 1, 0, 0)

                    If iRowExists = -1 Then
                        iRowExists = iRowFind
                    End If
                End If
            Next
            ' The first newly added row is selected and shown; if none was added, the current row
            ' is refreshed instead.
            If iRowExists > -1 Then
                grdDynamic.SelectedRow(iRowExists)
                Call RowColChanged(iRowExists)
            Else
                Call RowColChanged(grdDynamic.CurrentRowIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Connects the repository before InitGrd and InitData, which rely on it. Any failure reports
    ''' the error and disables OK.
    ''' </summary>
    Private Sub frmDgn_FldStds_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo Info_Err
        m_oRepo.Connect(g_newConnState, "", "")
        Call InitGrd()
        Call InitData()
        Exit Sub
Info_Err:
        cmdOk.Enabled = False
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    Private Sub InitData()
        Dim oStd As ESRtFldStd

        ' The field box shows the table name and the field name joined as "table.field".
        txtFld.Text = m_oRt.Name & "." & m_oRf.Name
        txtStdName.Text = m_oRf.StdName
        With m_oRf
            m_iStdType = .StdType
            m_sStdNames = .StdName
            ' m_sStdIds is rebuilt as a comma list of the field's existing standard ids;
            ' cmdOk_Click treats an empty list as no selection.
            For Each oStd In .FldStdList
                Call PubFunc.AppItemToList(oStd.StdId, m_sStdIds, ",", False)
            Next
        End With
        Call ShowControl(m_iStdType)
        Call ShowListMulti()
        Call ShowData()
    End Sub
End Class
End Namespace
