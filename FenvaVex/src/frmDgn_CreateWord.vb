' Builds a Word (docx) or PDF document from a stored template for the given rtId. Loading fetches
' the template, the query rules for that rtId, and the tables behind it, then fills a grid with
' the values the user must supply, or skips the grid and creates the file at once when nothing
' needs input. On creation a Hashtable is assembled in three passes and handed to
' XmlWord.FillDataToWord: rule query results, then grid entries, then values taken from the
' current user's info. The form-level fields (template, rules, tables, caller parameters, used
' parameter names) are filled during Load and read by every later step, and the grid's column
' order is the one named by CESEnum_GH.
Option Explicit On

Imports CLDBCommon
Imports ESCMDef
Imports ESCMBF
Imports ESCMDBAccess
Imports ES.Singleton.Common
Imports ESCore.Log
Imports Ocx11
Imports ESFuncProg
Imports CLDBCommon.DBInterOpFactory
Imports ESFuncProg.ResourceControl
Imports ESMbCore

Namespace FenvaVex
''' <summary>
''' Modal dialog: open it through ShowAndReturn so the rtId and caller parameters are set before
''' Load runs.
''' </summary>
Public Class frmDgn_CreateWord
    Inherits BaseDialogForm

    ''' <summary>
    ''' Template record id; ShowAndReturn sets it, and it drives every repository query.
    ''' </summary>
    Private m_sRtId As String
    ''' <summary>
    ''' 模板
    ''' </summary>
    ''' <remarks></remarks>
    Private m_oTmpWord As ESTmpWord
    ''' <summary>
    ''' Connected in Load. Later reused by Rule_doAfterQry_ to download pictures.
    ''' </summary>
    Private m_oTmpWordRepo As New ESTmpWordRepo
    ''' <summary>
    ''' Target folder, ending with a backslash after SelectSavePath. An empty string means the user
    ''' cancelled, and callers then create nothing.
    ''' </summary>
    Private m_sSavePath As String = ""

    ''' <summary>
    ''' 当前调用环节的表
    ''' </summary>
    ''' <remarks></remarks>
    Private m_oRtTabs As ESRtTablesWord
    ''' <summary>
    ''' Local picture folder set by Rule_doAfterQry_ under the login work directory; CreateFile
    ''' deletes it after the document is written.
    ''' </summary>
    Private m_sPicPath As String
    ''' <summary>
    ''' Comma-separated names of every rule input variable, built by GetUsedParamNames; only
    ''' template params listed here get a grid row.
    ''' </summary>
    Private m_sUsedParamNames As String

    ''' <summary>
    ''' Grid column indexes, in the order InitGrd adds the columns. MakeInputFldData reads column 6
    ''' by number, which is ParamId here.
    ''' </summary>
    Private Enum CESEnum_GH
        ParamName = 1
        ParamTypeName
        ParamVal
        ParamDesc
        ParamType
        ParamId
        ParamNo
        StdId
        StdType
        StdName
        TableName
        MultiLine
    End Enum
    ''' <summary>
    ''' Query-type rules for this rtId, loaded in Load. ApplyRule runs them and GetUsedParamNames
    ''' scans them.
    ''' </summary>
    Private m_oRules As cRuleQrys
    Private m_oRuleRepo As New cRuleQryRepo
    ''' <summary>
    ''' Optional name-to-value map from the caller. It pre-fills grid values and, when the grid has
    ''' no rows, supplies every rule input.
    ''' </summary>
    Private m_hWordParam As Dictionary(Of String, Object) = Nothing

    ''' <summary>
    ''' Separates one name/value pair from the next in the rule input string; see GetInputVar.
    ''' </summary>
    Private Const cstInputVarSpiltChar1 As String = "@#$#@"
    ''' <summary>
    ''' Separates a parameter name from its value inside one pair.
    ''' </summary>
    Private Const cstInputVarSpiltChar2 As String = "+*#*+"

    ''' <summary>
    ''' 当前环节的数据域纵表，冗余存储在rtTableWords中
    ''' </summary>
    ''' <remarks></remarks>
    Private m_oTabs As ESDBTablesWord

    ''' <summary>
    ''' Data domains, read by GetTimeFmt to map a field's data type name to its time format.
    ''' </summary>
    Private m_oDDs As ESDataDomains

    ''' <summary>
    ''' 用于选择的时间日期,在ocx11文件中
    ''' </summary>
    ''' <remarks></remarks>
    Private m_oButDate As DataGridViewCalendarEditingControl
    ''' <summary>
    ''' Dropdown overlay shown in the value cell. ShowDropDownEnd reads its text and clears the
    ''' field.
    ''' </summary>
    Private m_oFld As DataGridViewComboBoxEditingControl
    ''' <summary>
    ''' Popup-button overlay for PopupList/PopupTree rows; ShowPopEnd reads and disposes it.
    ''' </summary>
    Private m_oButSel As DataGridViewPopButtonEditingControl

    ''' <summary>
    ''' Entry point: stores the rtId and caller parameters for Load, then shows the form modally and
    ''' returns its DialogResult.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal rtId As String, _
                                  Optional ByVal wordParam As Dictionary(Of String, Object) = Nothing) As DialogResult
        m_sRtId = rtId
        m_hWordParam = wordParam

        ShowAndReturn = Me.ShowDialog()
    End Function

    ''' <summary>
    ''' Order matters here: the rules must be loaded before GetUsedParamNames scans them, and the
    ''' tables before InitGrd tests for input fields. InitGrd also loads m_oTmpWord, which the log
    ''' entry below reads.
    ''' </summary>
    Private Sub frmDgn_TmpProtect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrHand
        m_oTmpWordRepo.Connect(g_newConnState)

        Dim oFilter As New CESType_FilterRule
        oFilter.rtIds = m_sRtId
        oFilter.SuperRuleType = CESEnum_SuperRuleType.srtQuery
        m_oRuleRepo.Connect(g_newConnState)
        m_oRules = m_oRuleRepo.GetAll(oFilter)

        m_oDDs = GetDataDomains()

        'wordParam将指定的变量带入模板数据。
        GetUsedParamNames()
        ' Runtime tables of the template, keyed by name; MakeInputFldData and MakeInputFldSysVar
        ' look up table ids and styles here.
        GetRtTables()
        ' Data-domain tables whose fields mark which values need user input (Dropdown/PopupTree)
        ' or system values (SysVar).
        GetDBTables()

        InitGrd()
        Dim oLog As New ESLogItem(LoadResString("R61013", "新建Word文件"), LoadResString("R1714", "使用模板") & ":" & m_oTmpWord.RtName & "," & LoadResString("R61013", "新建Word文件"))
        oLog.RtId = m_oTmpWord.RtId
        oLog.RtName = m_oTmpWord.RtName
        Dim oLogRepo As New ESLogRepo
        oLogRepo.Connect(g_newConnState)
        oLogRepo.Add(oLog)
        Exit Sub
ErrHand:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
    End Sub

    ''' <summary>
    ''' Loads the template and decides between two paths: show the grid, or skip it and produce the
    ''' file right away.
    ''' </summary>
    Private Sub InitGrd()
        m_oTmpWord = m_oTmpWordRepo.GetOne(m_sRtId)
        If m_oTmpWord Is Nothing Then
            ' Raising here sends control to the ErrHand of the Load handler, which reports the
            ' message.
            Err.Raise(-1, , LoadResString("R61004", "模板不存在。"))
            Exit Sub
        End If

        ' Starts from the last folder CreateFile remembered for Word output.
        m_sSavePath = GetDftPath(CESEnum_pathType.CreateWordPath)

        '如果没有要手选择输入的字段，则不显示列表，直接生成word
        If m_oTmpWord.Params.Count > 0 AndAlso m_sUsedParamNames <> "" AndAlso NeedInputParam() Then
        ElseIf Not HasNeedInputFlds() Then
            GoTo JumpSkipInit
        End If

        ' Columns are added in CESEnum_GH order; those with width 0 hold hidden row metadata that
        ' the editors and the data builders read back.
        With grd
            .ClearCols()
            .AddCol(LoadResString("R61011", "名称"), 80, , , DataGridViewContentAlignment.MiddleCenter, -1, , False, True, False)
            .AddCol("ParamTypeName", 0, , , DataGridViewContentAlignment.MiddleCenter, -1, , False, True, False)
            .AddCol(LoadResString("R61012", "取值"), 100, 1, , DataGridViewContentAlignment.MiddleCenter, -1, , False, True, False)
            .AddCol(LoadResString("R60910", "说明"), 190, , , DataGridViewContentAlignment.MiddleCenter, -1, , False, True, False)
            .AddCol("ParamType", 0, , , DataGridViewContentAlignment.MiddleCenter, -1, , False, True, False)
            .AddCol("ParamId", 0, , , DataGridViewContentAlignment.MiddleCenter, -1, , False, True, False)
            .AddCol("ParamNo", 0, , , DataGridViewContentAlignment.MiddleCenter, -1, , False, True, False)
            .AddCol("StdId", 0, , , DataGridViewContentAlignment.MiddleCenter, -1, , False, True, False)
            .AddCol("StdType", 0, , , DataGridViewContentAlignment.MiddleCenter, -1, , False, True, False)
            .AddCol("StdName", 0, , , DataGridViewContentAlignment.MiddleCenter, -1, , False, True, False)
            .AddCol("TableName", 0, , , DataGridViewContentAlignment.MiddleCenter, -1, , False, True, False)
            .AddCol("MultiLine", 0, , , DataGridViewContentAlignment.MiddleCenter, -1, , False, True, False)
            .RowCount = 0
        End With

        ' Template-param rows come first, and InitInputFlds appends the input-field rows after
        ' them.
        InitData()

        Call InitInputFlds()
        Exit Sub
JumpSkipInit:
        ' Skipped-grid path: ask for a folder, build the file, and close with OK, or with Cancel
        ' on failure or when the folder choice is cancelled.
        Call SelectSavePath()

        If m_sSavePath <> "" Then
            Try
                Call CreateFile()
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Catch ex As Exception
                ErrorControl.EchoError(ex, -1)
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End Try
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Adds one grid row for each template param that some rule uses, pre-filling the value from
    ''' the caller's map, and sorts the rows by ParamNo.
    ''' </summary>
    Private Sub InitData()
        Dim p As ESWordParam
        If m_oTmpWord.Params.Count <= 0 Then Exit Sub

        Dim hCount As Integer = m_oTmpWord.Params.Count
        Dim ParamTypeName As String = ""
        Dim ParamVal As Object
        Dim i As Integer
        With grd
            .RowCount = 0
            For i = 0 To hCount - 1
                p = m_oTmpWord.Param(i)
                ' Params that no rule asks for are never shown, because their values would never
                ' reach a query.
                If ItemExists(p.ParamName, m_sUsedParamNames, ",") Then
                    .RowCount = .RowCount + 1

                    Select Case p.ParamType
                        Case ESEnum_WordParamType.datetime
                            ParamTypeName = LoadResString("R21665", "日期")
                        Case ESEnum_WordParamType.Number
                            ParamTypeName = LoadResString("R21664", "数字")
                        Case ESEnum_WordParamType.Str
                            ParamTypeName = LoadResString("R21663", "文字")
                    End Select
                    ParamVal = GetV(p.ParamName)
                    ' Standard lookup info is kept only when both the id and the name are set;
                    ' otherwise the row gets StdType 0, so it is edited as plain text, or as a
                    ' date.
                    If p.StdId <> 0 AndAlso Not String.IsNullOrEmpty(p.StdName) Then
                        .SetRow(.RowCount - 1, p.ParamName, ParamTypeName, ParamVal, p.ParamDesc, p.ParamType, _
                                p.ParamId, p.ParamNo, p.StdId, CInt(p.StdType), p.StdName, "", p.MultiLine)
                    Else
                        .SetRow(.RowCount - 1, p.ParamName, ParamTypeName, ParamVal, p.ParamDesc, p.ParamType, _
                                p.ParamId, p.ParamNo, 0, 0, "", "", p.MultiLine)
                    End If
                End If

            Next
            ' Sorting happens after all rows are added, so the display follows ParamNo rather than
            ' the order of the template's list.
            .Sort("ParamNo", SortOrder.Ascending)
        End With

    End Sub

    ''' <summary>
    ''' On failure m_oRtTabs stays unset; the repository's own error is shown, not the exception.
    ''' </summary>
    Private Sub GetRtTables()
        Dim oRtTabRepo As New ESRtTableWordRepo
        Try
            oRtTabRepo.Connect(g_newConnState)
            m_oRtTabs = oRtTabRepo.GetRtTablesOnRt(m_sRtId)
        Catch ex As Exception
            ErrorControl.EchoError(oRtTabRepo.ErrNumber, oRtTabRepo.ErrDescription)
        End Try
    End Sub

    Private Sub GetDBTables()
        Dim oFilter As CESType_FilterTable
        Dim oInputRepo As New ESDBTableWordRepo
        oInputRepo.Connect(g_newConnState)
        oFilter = New CESType_FilterTable
        oFilter.rtId = m_sRtId
        m_oTabs = oInputRepo.GetAll(oFilter)
    End Sub

    ''' <summary>
    ''' True as soon as any field of any data-domain table uses a Dropdown or PopupTree standard,
    ''' since those values must be picked by hand.
    ''' </summary>
    Private Function HasNeedInputFlds() As Boolean
        Dim oTab As ESDBTableWord
        Dim oFld As ESDBFieldWord
        For Each oTab In m_oTabs
            For Each oFld In oTab.Fields
                If oFld.StdType = CESEnum_StdType.Dropdown OrElse oFld.StdType = CESEnum_StdType.PopupTree Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function
    ''' <summary>
    ''' 生成需要手工输入的字段
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitInputFlds()
        ' Appends its rows after those of InitData. Each row has ParamId 0 and carries its table
        ' name, which sets it apart from template-param rows in ValidInput and MakeInputFldData.
        Dim irow As Integer = grd.RowCount
        Dim oTab As ESDBTableWord, oFld As ESDBFieldWord
        For Each oTab In m_oTabs
            For Each oFld In oTab.Fields
                If oFld.StdType = CESEnum_StdType.Dropdown OrElse oFld.StdType = CESEnum_StdType.PopupTree Then
                    grd.RowCount = grd.RowCount + 1
                    ' ParamTypeName is left empty so the date editor never opens for these rows.
                    ' MultiLine is not passed, so the multi-line editor is not triggered either.
                    grd.SetRow(irow, oFld.Name, "", "", "", 0, 0, 0, oFld.StdId, CInt(oFld.StdType), _
                               oFld.StdName, oTab.Name)
                    irow = irow + 1
                End If
            Next
        Next
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks only template-param rows: each must be non-empty and, for date or number params, must
    ''' parse as that type. The first failure stops the check.
    ''' </summary>
    Private Function ValidInput() As Boolean
        Dim i As Integer
        Dim Param As String

        With grd
            For i = 0 To .RowCount - 1
                '非必填值项不检查
                If CType(.Text(i, CESEnum_GH.ParamId), Double) = 0 Then
                    Continue For
                End If
                Param = .Text(i, CESEnum_GH.ParamVal)
                If Param = "" Then
                    ' Selects the offending row so the user sees which value is missing.
                    .SelectedRow(i)
                    ErrorControl.EchoError(-1, LoadResString("R61007", "请为参数设置内容。"))
                    Return False
                End If
                ' The hidden ParamType column holds the enum value as text, which is compared with
                ' the enum members here.
                Select Case .Text(i, CESEnum_GH.ParamType)
                    Case ESEnum_WordParamType.datetime
                        If Not IsDate(Param) Then
                            ErrorControl.EchoError(-1, ErrorControl.GetErrMsg(LoadResString("R61008", "参数@ 数据类型不匹配，期待 @"), New Object() {.Text(i, CESEnum_GH.ParamName), LoadResString("R21665", "日期") & ":yyyy/MM/dd"}))
                            Return False
                        End If
                    Case ESEnum_WordParamType.Number
                        If Not (IsNumeric(Param)) Then
                            ErrorControl.EchoError(-1, ErrorControl.GetErrMsg(LoadResString("R61008", "参数@ 数据类型不匹配，期待 @"), New Object() {.Text(i, CESEnum_GH.ParamName), LoadResString("R21664", "数字")}))
                            Return False
                        End If
                End Select
            Next
        End With
        Return True
    End Function
    ''' <summary>
    ''' The form stays open when validation fails, when the folder dialog is cancelled, or when
    ''' CreateFile throws; it closes with OK only after a successful build.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not ValidInput() Then
            Exit Sub
        End If

        SelectSavePath()
        Try
            If m_sSavePath <> "" Then
                CreateFile()

                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1)
        End Try

    End Sub

    ''' <summary>
    ''' Multi-line params are edited in a separate dialog rather than in the cell.
    ''' </summary>
    Private Sub grd_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellClick
        On Error GoTo errhand

        Dim CurrentRow As Integer
        Dim CurrentCol As Integer
        CurrentRow = grd.CurrentCell.RowIndex
        CurrentCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)

        If CurrentRow < 0 Then Exit Sub
        If grd.RowCount = 0 Then
            Exit Sub
        End If

        If CurrentCol = CESEnum_GH.ParamVal Then
            If grd.Text(CurrentRow, CESEnum_GH.MultiLine) = "True" Then
                ' Making the cell read-only keeps the grid from opening an in-cell editor over the
                ' dialog's result; ShowPop also exits on read-only cells.
                grd.CurrentCell.ReadOnly = True
                Dim oFrm As frmPub_InputMultiline
                Dim sVal As String = grd.Text(CurrentRow, CurrentCol)
                oFrm = New frmPub_InputMultiline

                If oFrm.ShowAndReturn("", sVal) = Windows.Forms.DialogResult.OK Then
                    grd.Text(CurrentRow, CurrentCol) = sVal
                End If
            End If
        End If
        Exit Sub
errhand:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
    End Sub

    ''' <summary>
    ''' Picks the value editor for the cell. The standard type is checked first, so a Dropdown or
    ''' Popup row never gets the calendar even if its type name reads as date.
    ''' </summary>
    Private Sub grd_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grd.EditingControlShowing
        On Error GoTo ErrHand
        Dim CurrentRow As Integer
        Dim CurrentCol As Integer
        CurrentRow = grd.CurrentCell.RowIndex
        CurrentCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)

        If CurrentRow < 0 Then Exit Sub
        If grd.RowCount = 0 Then Exit Sub

        If CurrentCol = CESEnum_GH.ParamVal Then
            Dim oStdType As CESEnum_StdType = CInt(grd.Text(CurrentRow, CESEnum_GH.StdType))
            If oStdType = CESEnum_StdType.Dropdown Then
                ShowDropDown(sender, e)
                Exit Sub
            End If
            If oStdType = CESEnum_StdType.PopupList OrElse oStdType = CESEnum_StdType.PopupTree Then
                ShowPop(sender, e)
                Exit Sub
            End If

            If grd.Text(CurrentRow, CESEnum_GH.ParamTypeName) = LoadResString("R21665", "日期") Then
                ShowDate(sender, e)
                Exit Sub
            End If

        End If

        Exit Sub
ErrHand:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
    End Sub

    ''' <summary>
    ''' 结束编辑输入的值
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grd_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellEndEdit
        ' Mirrors the editor choice made in grd_EditingControlShowing, so the matching End routine
        ' copies the overlay's value into the cell and removes it. Each End routine does nothing
        ' when its overlay field is Nothing.
        If grd.CurrentCell Is Nothing Then Exit Sub
        Dim CurrentRow As Integer = grd.CurrentCell.RowIndex
        Dim oStdType As CESEnum_StdType = CInt(grd.Text(CurrentRow, CESEnum_GH.StdType))
        If oStdType = CESEnum_StdType.Dropdown Then
            ShowDropDownEnd(sender, e)
            Exit Sub
        End If
        If oStdType = CESEnum_StdType.PopupList Or oStdType = CESEnum_StdType.PopupTree Then
            ShowPopEnd()
            Exit Sub
        End If

        If grd.Text(CurrentRow, CESEnum_GH.ParamTypeName) = LoadResString("R21665", "日期") Then
            ShowDateEnd()
            Exit Sub
        End If

        ' Plain text cells only have their value echoed into txtData.
        txtData.Text = grd.Text(CurrentRow, CESEnum_GH.ParamVal)
    End Sub

    ''' <summary>
    ''' Overlays a calendar on the grid's own TextBox editor: the panel is cleared, the calendar is
    ''' added and brought to front, and the TextBox is put back behind it. Any error leaves the
    ''' plain TextBox in place.
    ''' </summary>
    Private Sub ShowDate(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Try
            Dim CurrentCol As Integer
            CurrentCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)

            Dim ctl As TextBox = e.Control
            Dim pnl As Panel = ctl.Parent
            pnl.Controls.Clear()
            pnl.Dock = DockStyle.Fill

            Dim oBut As New DataGridViewCalendarEditingControl
            ' Kept so ShowDateEnd can read the chosen date and remove the overlay.
            m_oButDate = oBut

            pnl.Controls.Add(oBut)
            oBut.EditingControlDataGridView = sender

            ' An empty cell leaves the calendar at its own default value rather than parsing an
            ' empty string.
            If grd.Text(grd.CurrentRowIndex, CurrentCol) <> "" Then
                oBut.EditingControlFormattedValue = grd.Text(grd.CurrentRowIndex, CurrentCol)
            End If

            oBut.Dock = DockStyle.Fill
            oBut.BringToFront()
            pnl.Controls.Add(ctl)
            ctl.Dock = DockStyle.Fill
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes the calendar's formatted value into the current cell, detaches the overlay from its
    ''' panel, and clears the field so a later end-edit on a non-date row does nothing.
    ''' </summary>
    Private Sub ShowDateEnd()
        Try
            If Not m_oButDate Is Nothing Then
                Dim CurrentCol As Integer
                CurrentCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)

                grd.Text(grd.CurrentRowIndex, CurrentCol) = m_oButDate.EditingControlFormattedValue
                Dim oPnl As Panel = m_oButDate.Parent
                oPnl.Controls.Remove(m_oButDate)
                m_oButDate = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same overlay technique as ShowDate, using a fixed-list combo box filled from the row's
    ''' dropdown standard.
    ''' </summary>
    Private Sub ShowDropDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Dim CurrentCol As Integer = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)

        Dim ctl As TextBox = e.Control
        Dim pnl As Panel = ctl.Parent
        pnl.Controls.Clear()
        pnl.Dock = DockStyle.Fill

        Dim oFld As New DataGridViewComboBoxEditingControl
        m_oFld = oFld
        pnl.Controls.Add(oFld)
        oFld.DropDownStyle = ComboBoxStyle.DropDownList
        oFld.EditingControlDataGridView = sender

        oFld.DataSource = GetList(grd.CurrentRowIndex, CurrentCol - 1)
        oFld.DisplayMember = "text"
        oFld.ValueMember = "item"
        ' Setting Text selects the entry matching the cell's current value, if there is one.
        oFld.Text = ctl.Text

        oFld.Dock = DockStyle.Fill
        oFld.BringToFront()
        pnl.Controls.Add(ctl)
        ctl.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Loads the dropdown standard whose id is in the row's StdId column, runs it, and returns one
    ''' CboItem for each row of its first field.
    ''' </summary>
    Private Function GetList(ByVal rowIndex As Integer, _
                             ByVal columnIndex As Integer) As ArrayList

        Dim oStd As New ESStdDropdown
        Dim oRepo As New ESStdDropdownRepo
        Dim i As Integer
        Dim oRs As IESRecordset
        oRepo.Connect(g_newConnState)
        oStd = oRepo.GetOne(grd.Text(rowIndex, CESEnum_GH.StdId))
        If oStd Is Nothing Then
            ' A missing standard or a failed query raises, and the error handler of
            ' grd_EditingControlShowing reports it.
            Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
        End If
        oRs = oRepo.Execute(oStd)
        If oStd.ErrNumber <> 0 Then
            Err.Raise(oStd.ErrNumber, , oStd.ErrDescription)
        End If

        Dim ohash As New ArrayList
        ' The single-space first item lets the user pick an empty value.
        ohash.Add(New CboItem(" "))

        For i = 0 To oRs.rowCount - 1
            ohash.Add(New CboItem(oRs.fields(0)))
            oRs.MoveNext()
        Next

        Return ohash
    End Function

    ''' <summary>
    ''' Overlays a popup button whose events are routed to PopClick (open the list or tree) and
    ''' ClearPop (empty the cell).
    ''' </summary>
    Private Sub ShowPop(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        If grd.CurrentCell.ReadOnly Then
            Exit Sub
        End If

        Dim CurrentCol As Integer
        CurrentCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)

        Dim ctl As TextBox = e.Control
        Dim pnl As Panel = ctl.Parent
        pnl.Controls.Clear()
        pnl.Dock = DockStyle.Fill

        Dim oFld As New DataGridViewPopButtonEditingControl

        m_oButSel = oFld
        m_oButSel.EditingControlFormattedValue = ctl.Text

        pnl.Controls.Add(oFld)
        oFld.EditingControlDataGridView = sender
        AddHandler oFld.Popup, AddressOf PopClick
        AddHandler oFld.popClear, AddressOf ClearPop

        oFld.Dock = DockStyle.Fill
        oFld.BringToFront()
        pnl.Controls.Add(ctl)
        ctl.Dock = DockStyle.Fill
    End Sub
    ''' <summary>
    ''' Opens the chooser named by the row's StdName. A PopupList writes the first cell of the
    ''' selection, a PopupTree the selected name. Cancelling either chooser leaves the cell
    ''' unchanged.
    ''' </summary>
    Private Sub PopClick(ByVal sender As Object, ByVal e As BtnPopupEventArgs)
        Try
            Dim oStdType As Integer
            Dim oFld As String
            Dim val2(,) As String

            oStdType = grd.Text(e.RowIndex, CESEnum_GH.StdType)
            oFld = grd.Text(e.RowIndex, CESEnum_GH.StdName)
            val2 = Nothing

            If oStdType = CESEnum_StdType.PopupList Then
                If PopList(oFld, val2, "") Then
                    If Not val2 Is Nothing Then
                        grd.Text(e.RowIndex, CESEnum_GH.ParamVal) = val2(0, 0)
                    End If
                    Exit Sub
                End If
            End If
            If oStdType = CESEnum_StdType.PopupTree Then
                Dim sName As String = ""
                If PopTree("", oFld, "", 0, Nothing, Nothing, sName) Then
                    grd.Text(e.RowIndex, CESEnum_GH.ParamVal) = sName
                End If
                Exit Sub
            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The column index arrives in display terms, so it is mapped with RealColumnIndex before
    ''' writing.
    ''' </summary>
    Private Sub ClearPop(ByVal rowIndex As Integer, ByVal columnIndex As Integer)
        grd.Text(rowIndex, grd.RealColumnIndex(columnIndex)) = ""
    End Sub

    ''' <summary>
    ''' Copies the combo's text, not its value member, into the cell, and then removes the overlay.
    ''' </summary>
    Private Sub ShowDropDownEnd(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If Not m_oFld Is Nothing Then
            Dim CurrentCol As Integer
            CurrentCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)

            grd.Text(grd.CurrentRowIndex, CurrentCol) = m_oFld.Text
            Dim oPnl As Panel = m_oFld.Parent
            oPnl.Controls.Remove(m_oFld)
            m_oFld = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Unlike the other two End routines, this one also disposes the overlay after removing it.
    ''' </summary>
    Private Sub ShowPopEnd()
        If Not m_oButSel Is Nothing Then
            Dim CurrentCol As Integer
            CurrentCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)

            grd.Text(grd.CurrentRowIndex, CurrentCol) = m_oButSel.EditingControlFormattedValue
            Dim oPnl As Panel = m_oButSel.Parent
            oPnl.Controls.Remove(m_oButSel)
            m_oButSel.Dispose()
            m_oButSel = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Starts from the current folder when one is known; the trailing backslash lets CreateFile add
    ''' the file name directly.
    ''' </summary>
    Private Sub SelectSavePath()
        Dim oDlg As ESFolderBrowserDialog
        oDlg = New ESFolderBrowserDialog
        oDlg.Description = LoadResString("R28633", "word文件保存目录")
        If Not String.IsNullOrEmpty(m_sSavePath) Then
            oDlg.DirectoryPath = m_sSavePath
        End If
        If oDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            m_sSavePath = oDlg.DirectoryPath & "\"
        Else
            m_sSavePath = ""
        End If
    End Sub

    ''' <summary>
    ''' Builds the data in a fixed order (rule results, then grid inputs, then system variables);
    ''' both later passes skip a field already present in the same table entry. The file is then
    ''' written, the picture folder removed and the action logged.
    ''' </summary>
    Private Sub CreateFile()
        Dim rtnCode As Integer
        If m_sSavePath <> "" Then
            ' Remembers the folder as the next default, before the file is written.
            SetDftPath(CESEnum_pathType.CreateWordPath, m_sSavePath)
            Dim data As New Hashtable

            ApplyRule(data)
            MakeInputFldData(data)
            MakeInputFldSysVar(data)


            Dim sFileExtern As String = ""
            ' doc and openxml templates both produce .docx and pdf gives .pdf; any other type
            ' leaves the extension empty.
            Select Case m_oTmpWord.ExportFileType
                Case CESEnum_ExportFileType.doc, CESEnum_ExportFileType.openxml
                    sFileExtern = "docx"
                Case CESEnum_ExportFileType.pdf
                    sFileExtern = "pdf"
            End Select
            Dim oFltr = New CESType_FilterRtTable
            oFltr.RtId = m_oTmpWord.RtId
            Dim oRepo = New ESRtTableRepo
            oRepo.Connect(g_newConnState)
            Dim oTabs = oRepo.GetAll(oFltr)
            ' The name comes from the template's naming rule applied to the assembled data and the
            ' runtime tables, and is prefixed with the chosen folder.
            Dim sFileName As String = m_oTmpWord.MakeFileName(CESEnum_TmpWordNamingRule.WordValue, data, "", oTabs) & "." & sFileExtern
            sFileName = m_sSavePath & sFileName
            rtnCode = XmlWord.FillDataToWord(m_oTmpWord, data, sFileName, g_newConnState, True)
            ' -1 (a .doc template) and -2 (PDF not supported) become exceptions for the caller to
            ' show. Any other negative code returns quietly, with no cleanup and no log.
            If rtnCode < 0 Then
                If rtnCode = -1 Then
                    Throw New Exception(LoadResString(60942, "不支持doc文件模板，请转换成docx再试。"))
                ElseIf rtnCode = -2 Then
                    Throw New Exception(LoadResString(60943, "当前的Word版本不支持导出Pdf文件。"))
                End If
                Exit Sub
            End If

            ' Removes pictures that Rule_doAfterQry_ downloaded for this run.
            If FileIO.FileSystem.DirectoryExists(m_sPicPath) Then
                Call FileIO.FileSystem.DeleteDirectory(m_sPicPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If

            Dim oLog As New ESLogItem(LoadResString("R61001", "生成Word 文件"), LoadResString("R1714", "使用模板") & ":" & m_oTmpWord.RtName & "," & LoadResString("R61001", "生成Word 文件"))
            oLog.RtId = m_oTmpWord.RtId
            oLog.RtName = m_oTmpWord.RtName
            Dim oLogRepo As New ESLogRepo
            oLogRepo.Connect(g_newConnState)
            oLogRepo.Add(oLog)

            If m_oTmpWord.ExportFileType = CESEnum_ExportFileType.openxml OrElse m_oTmpWord.ExportFileType = CESEnum_ExportFileType.doc Then
                ' Only Word output is offered for opening. DefaultButton2 makes No the default,
                ' and Process.Start opens the file with its associated program.
                If MsgBox(LoadResString("R61009", "生成成功，是否立刻打开编辑？"), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, LoadResString("R14")) = vbYes Then
                    Process.Start(sFileName)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' 将需要手工输入的字段形成数据，加入模板数据
    ''' </summary>
    ''' <param name="data"></param>
    ''' <remarks></remarks>
    Private Sub MakeInputFldData(ByRef data As Hashtable)
        ' Turns each input-field row (Dropdown/PopupTree) into a one-item value list under its
        ' table's key, e.g. table Id 12 with a style enum value 2 gives "T12|2".
        Dim i As Integer
        Dim ds As ArrayList
        Dim ht As Hashtable

        If grd.RowCount = 0 Then Exit Sub

        With grd
            For i = 0 To .RowCount - 1
                ' Column 6 is ParamId. Template-param rows (ParamId above 0) feed rule inputs
                ' through GetInputVar instead, so they are skipped here.
                If CDbl(.Text(i, 6)) > 0 Then
                    Continue For
                End If
                Dim tabName As String = .Text(i, CESEnum_GH.TableName)
                Dim fldName As String = .Text(i, CESEnum_GH.ParamName)
                ' Table and field are looked up by name in the runtime tables. The row's table
                ' name must exist there.
                Dim oTab As ESRtTableWord = m_oRtTabs.Item(tabName)
                Dim oFld As ESRtFieldWord = oTab.Fields.Item(fldName)
                Dim tableKey As String = "T" & CStr(oTab.Id)
                Dim tabStyle As CESEnum_TabStyle = oTab.Style
                If data.ContainsKey(tableKey & "|" & CStr(tabStyle)) Then
                    ht = CType(data.Item(tableKey & "|" & CStr(tabStyle)), Hashtable)
                    ' A field already filled for this table keeps its earlier value.
                    If ht.ContainsKey(fldName) Then
                        Continue For
                    End If
                Else
                    ht = New Hashtable
                End If
                ds = New ArrayList
                Dim oWD As New WordData
                oWD.BaseType = oFld.BaseType
                ' Dates carry the time format of their data domain so the writer can format them.
                If oFld.BaseType = CESEnum_BaseType.datetime Then
                    oWD.TimeFmt = GetTimeFmt(oFld.DataType)
                End If
                oWD.Val = .Text(i, CESEnum_GH.ParamVal)
                ds.Add(oWD)
                ht.Add(fldName, ds)
                If data.ContainsKey(tableKey & "|" & CStr(tabStyle)) Then
                    data.Item(tableKey & "|" & CStr(tabStyle)) = ht
                Else
                    data.Add(tableKey & "|" & CStr(tabStyle), ht)
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' 将需要系统取值的字段的数据，放入数据
    ''' </summary>
    ''' <param name="data"></param>
    ''' <remarks></remarks>
    Private Sub MakeInputFldSysVar(ByRef data As Hashtable)
        ' Fills every SysVar field with a value from the current user's info, found by the
        ' standard's built-in id.
        Dim sStdIds As String = ""
        Dim ds As ArrayList
        Dim ht As Hashtable
        Dim tabStyle As CESEnum_TabStyle

        For Each oTab As ESDBTableWord In m_oTabs
            For Each oFld As ESDBFieldWord In oTab.Fields
                If oFld.StdType = CESEnum_StdType.SysVar Then
                    ' Collects the comma-separated ids of the SysVar standards; with none, nothing
                    ' is loaded.
                    AppItemToList(CType(oFld.StdId, String), sStdIds, ",", False)
                End If
            Next
        Next
        If String.IsNullOrEmpty(sStdIds) Then
            Exit Sub
        End If

        Dim oStdRepo As New ESFillStdRepo
        Dim oFilter As CESType_FilterDropdown
        oStdRepo.Connect(g_newConnState)
        oFilter = New CESType_FilterDropdown
        oFilter.stdType = CESEnum_StdType.SysVar
        oFilter.Ids = sStdIds
        Dim oStds As ESFillStds
        oStds = oStdRepo.GetAll(oFilter)
        If oStds Is Nothing Then
            Exit Sub
        End If

        Dim ohash As New Dictionary(Of String, Object)
        ' The user's info is read once into a dictionary; the indexer below raises if the mapped
        ' key is absent.
        g_oEMnew.getUserInfo(ohash, goUser.Id)
        Dim oStdVal As Object
        For Each oStd As StdBase In oStds
            oStdVal = ohash(g_oEMnew.getUserInfoKey(oStd.BuiltInId))

            For Each oTab As ESDBTableWord In m_oTabs
                For Each oFld As ESDBFieldWord In oTab.Fields
                    ' One standard can feed several fields, possibly in different tables, so every
                    ' field is checked against it.
                    If oFld.StdId = oStd.Id Then
                        Dim tableKey As String = "T" & CStr(m_oRtTabs.Item(oTab.Name).Id)
                        tabStyle = m_oRtTabs.Item(oTab.Name).Style
                        If data.ContainsKey(tableKey & "|" & CStr(tabStyle)) Then
                            ht = CType(data.Item(tableKey & "|" & CStr(tabStyle)), Hashtable)
                            If ht.ContainsKey(oFld.Name) Then
                                ' Skips only this field; the scan goes on with the next field of
                                ' the same table.
                                Continue For
                            End If
                        Else
                            ht = New Hashtable
                        End If
                        ds = New ArrayList
                        Dim oWD As New WordData
                        oWD.BaseType = oFld.BaseType
                        If oFld.BaseType = CESEnum_BaseType.datetime Then
                            oWD.TimeFmt = GetTimeFmt(oFld.DataType)
                        End If
                        oWD.Val = oStdVal
                        ds.Add(oWD)
                        ht.Add(oFld.Name, ds)
                        If data.ContainsKey(tableKey & "|" & CStr(tabStyle)) Then
                            data.Item(tableKey & "|" & CStr(tabStyle)) = ht
                        Else
                            data.Add(tableKey & "|" & CStr(tabStyle), ht)
                        End If
                    End If
                Next
            Next

        Next
    End Sub

    ''' <summary>
    ''' Queues all loaded rules in the agent, then pops and runs them one by one. Each result set is
    ''' merged into data by Rule_doAfterQry_.
    ''' </summary>
    Private Sub ApplyRule(ByRef data As Hashtable)
        Dim RsData As IESRecordset
        Dim tmprule As cRuleQry = Nothing
        Dim oCtrl As New cRuleAgent
        Dim sInputVar As String
        oCtrl.Connect(g_newConnState)
        For Each tmprule In m_oRules
            oCtrl.AppendRuleObj(tmprule)
        Next

        oCtrl.Pop(tmprule)
        ' No queued rule means no query data is added.
        If tmprule Is Nothing Then Exit Sub

        Dim stop_flag As Boolean
        Do
            ' When the rule declares input variables, their values are packed from the grid or
            ' from the caller's map using the two separator constants.
            sInputVar = oCtrl.getInputVar(tmprule.RuleSpec)
            If Len(sInputVar) > 0 Then
                oCtrl.InputVarSpiltChar1 = cstInputVarSpiltChar1
                oCtrl.InputVarSpiltChar2 = cstInputVarSpiltChar2
                oCtrl.InputVar = GetInputVar(sInputVar)
            Else
                oCtrl.InputVar = ""
            End If
            RsData = oCtrl.ApplySimple(tmprule.RuleSpec, 0, 1, "", "", m_sRtId, "", Nothing)

            If oCtrl.ErrNumber <> 0 Then
                ' An agent error stops all remaining rules and propagates to CreateFile's caller.
                Err.Raise(oCtrl.ErrNumber, , oCtrl.ErrDescription)
            End If

            Rule_doAfterQry_(RsData, data, tmprule)

            If Not oCtrl.IsEmpty Then
                oCtrl.Pop(tmprule)
            Else
                ' The loop ends once the queue is empty, or if the agent reports an error.
                stop_flag = True
            End If
        Loop While Not stop_flag And oCtrl.ErrNumber = 0

    End Sub

    ''' <summary>
    ''' Downloads any pictures referenced by the result set, then stores its rows in data under the
    ''' rule's destination table name, as a single-record or a multi-row table.
    ''' </summary>
    Private Sub Rule_doAfterQry_(ByVal rs As IESRecordset, ByRef data As Hashtable,
                                 rule As cRuleQry)
        Dim i As Integer, j As Integer
        Dim sPics As String = "", oPics As Dictionary(Of String, String) = Nothing
        Dim iRowCount As Integer
        Dim iFieldCount As Integer
        m_sPicPath = g_newConnState.loginInfo.workDir & "\wordPic"
        iFieldCount = rs.fieldCount

        iRowCount = rs.rowCount
        ' An empty result adds nothing to data and downloads no pictures.
        If iRowCount = 0 Then
            Exit Sub
        End If
        For i = 0 To iRowCount - 1
            For j = 0 To iFieldCount - 1
                If rs.fieldType(j) = CLDBCommon.ESDataTypes.adChar Then
                    ' Every character field is treated as a possible picture reference, except
                    ' values containing an apostrophe. E.g. "a.jpg" and "b.png" give
                    ' "a.jpg,b.png".
                    If rs.fields(j, "").ToString().IndexOf("'") <= -1 Then
                        sPics = IIf(sPics = "", "", sPics & ",") & rs.fields(j, "")
                    End If
                End If
            Next
            rs.MoveNext()
        Next
        ' Rewinds the cursor, because MakeData_1 and MakeData_n read the rows again from the
        ' start.
        rs.MoveFirst()

        If sPics <> "" Then
            ' Maps each stored picture value to its local file path under m_sPicPath.
            oPics = m_oTmpWordRepo.GetPicsToLocal(sPics, m_sPicPath)
        End If

        If rule.FillManner.DestTabStyle = CESEnum_TabStyle.singular Then
            MakeData_1(rs, data, rule.DestTabLocalName, oPics)
        Else
            MakeData_n(rs, data, rule.DestTabLocalName, oPics, rule.FillManner.DestTabStyle)
        End If
    End Sub

    ''' <summary>
    ''' Stores the result as a single-record table: each field maps to a list of WordData, one for
    ''' each row. The key is the local name with a fixed suffix 1, and it replaces that field's list
    ''' from any earlier rule.
    ''' </summary>
    Private Sub MakeData_1(ByVal rs As IESRecordset, ByRef data As Hashtable,
                           ByVal localName As String, ByVal pic As Dictionary(Of String, String))
        Dim ds As ArrayList, ht As New Hashtable, oFld As ESDBFieldWord, oWD As WordData
        Dim i As Integer, j As Integer, iCount As Integer, _
            iFields As Integer
        iFields = rs.fieldCount

        iCount = rs.rowCount

        For i = 0 To iCount - 1
            For j = 0 To iFields - 1
                oWD = New WordData

                ' Result columns are named with one leading character followed by the runtime
                ' field id, e.g. "X105" gives id 105. Columns with no matching field are skipped.
                oFld = m_oRtTabs.GetFieldNameByRtfId(CInt(rs.fieldName(j).Substring(1)))
                If oFld Is Nothing Then Continue For

                ' The first row starts a fresh list for each field, and later rows append to it.
                If i = 0 AndAlso Not ht.Contains(oFld.Name) Then
                    ds = New ArrayList
                Else
                    ds = ht.Item(oFld.Name)
                End If
                oWD.BaseType = oFld.BaseType
                If oFld.BaseType = CESEnum_BaseType.datetime Then
                    oWD.TimeFmt = GetTimeFmt(oFld.DataType)
                End If

                ' Picture fields get the local file path when the value was downloaded; otherwise
                ' the raw value is kept.
                If oWD.BaseType = CESEnum_BaseType.Pic AndAlso Not pic Is Nothing AndAlso pic.Count > 0 Then
                    If pic.ContainsKey(rs.fields(j, "")) Then
                        oWD.Val = pic.Item(rs.fields(j, ""))
                    Else
                        oWD.Val = rs.fields(j, "")
                    End If
                Else
                    oWD.Val = rs.fields(j, "")
                End If

                ds.Add(oWD)
                If ht.ContainsKey(oFld.Name) Then
                    ht.Item(oFld.Name) = ds
                Else
                    ht.Add(oFld.Name, ds)
                End If
            Next
            rs.MoveNext()
        Next
        If ht.Count > 0 Then
            Dim tableKey As String = localName & "|" & CStr(1)
            If data.ContainsKey(tableKey) Then
                Dim oMh As Hashtable = CType(data(tableKey), Hashtable)
                For Each sKey As String In ht.Keys
                    If oMh.ContainsKey(sKey) Then
                        ' An earlier rule's list for the same field is overwritten, not extended.
                        oMh.Item(sKey) = ht.Item(sKey)
                    Else
                        oMh.Add(sKey, ht.Item(sKey))
                    End If
                Next
            Else
                data.Add(localName & "|" & CStr(1), ht)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same row-to-list conversion as MakeData_1, keyed by the local name and the actual table
    ''' style. Results for an existing key are appended, so several rules can add rows to one table.
    ''' </summary>
    Private Sub MakeData_n(ByVal rs As IESRecordset, ByRef data As Hashtable,
                           ByVal localName As String, ByVal pic As Dictionary(Of String, String),
                           ByVal style As CESEnum_TabStyle)
        Dim ds As ArrayList, ht As New Hashtable, oFld As ESDBFieldWord, oWD As WordData
        Dim i As Integer, j As Integer, iCount As Integer, _
            iFields As Integer
        iFields = rs.fieldCount

        iCount = rs.rowCount

        For i = 0 To iCount - 1
            For j = 0 To iFields - 1
                oWD = New WordData

                oFld = m_oRtTabs.GetFieldNameByRtfId(CInt(rs.fieldName(j).Substring(1)))
                If oFld Is Nothing Then Continue For

                If i = 0 AndAlso Not ht.Contains(oFld.Name) Then
                    ds = New ArrayList
                Else
                    ds = ht.Item(oFld.Name)
                End If
                oWD.BaseType = oFld.BaseType
                If oFld.BaseType = CESEnum_BaseType.datetime Then
                    oWD.TimeFmt = GetTimeFmt(oFld.DataType)
                End If

                If oWD.BaseType = CESEnum_BaseType.Pic AndAlso Not pic Is Nothing AndAlso pic.Count > 0 Then
                    If pic.ContainsKey(rs.fields(j, "")) Then
                        oWD.Val = pic.Item(rs.fields(j, ""))
                    Else
                        oWD.Val = rs.fields(j, "")
                    End If
                Else
                    oWD.Val = rs.fields(j, "")
                End If

                ds.Add(oWD)
                If ht.ContainsKey(oFld.Name) Then
                    ht.Item(oFld.Name) = ds
                Else
                    ht.Add(oFld.Name, ds)
                End If
            Next
            rs.MoveNext()
        Next
        If ht.Count > 0 Then
            Dim tableKey As String = localName & "|" & CStr(style)
            If Not data.ContainsKey(tableKey) Then
                data.Add(tableKey, ht)
            Else
                Dim oMh As Hashtable = CType(data(tableKey), Hashtable)
                For Each oKey As String In ht.Keys
                    If oMh.ContainsKey(oKey) Then
                        For Each tmp As WordData In CType(ht.Item(oKey), ArrayList)
                            ' Appends into the list already stored, so rows from earlier rules
                            ' come before these.
                            CType(oMh.Item(oKey), ArrayList).Add(tmp)
                        Next
                    Else
                        oMh.Add(oKey, ht.Item(oKey))
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Finds the time format of the data domain named dateType. With no match the function ends
    ''' without a Return and yields the enum's zero value.
    ''' </summary>
    Private Function GetTimeFmt(ByVal dateType As String) As CESEnum_TimeFmt
        Dim oDd As ESDataDomain
        For Each oDd In m_oDDs
            If oDd.Name = dateType Then
                Return oDd.TimeFmt
            End If
        Next
    End Function

    ''' <summary>
    ''' 根据需要输入的变量，返回规则所需要的参数
    ''' </summary>
    ''' <param name="paramNames"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetInputVar(ByVal paramNames As String) As String
        ' Entries in paramNames may read "name:extra"; only the part before the colon is matched
        ' against grid names.
        GetInputVar = ""

        Dim sAr() As String = paramNames.Split(",")
        Dim ParamName() As String
        Dim i, j As Integer
        ' With an empty grid, every entry of the caller's map is sent, whatever paramNames asks
        ' for.
        If grd.RowCount = 0 Then
            If m_hWordParam Is Nothing Then
                Exit Function
            End If
            For Each pname As String In m_hWordParam.Keys
                ' Each pair is name, "+*#*+", value, and pairs are joined by "@#$#@", e.g. A=1 and
                ' B=2 give "A+*#*+1@#$#@B+*#*+2".
                AppItemToList(pname & cstInputVarSpiltChar2 & m_hWordParam(pname), GetInputVar, cstInputVarSpiltChar1, False)
            Next
            Exit Function
        End If

        With grd
            For i = 0 To .RowCount - 1
                ' For each grid row, only the first matching name is used, and each match adds
                ' that row's current value.
                For j = 0 To sAr.Length - 1
                    ParamName = sAr(j).Split(":")
                    If ParamName(0) = .Text(i, CESEnum_GH.ParamName) Then
                        AppItemToList(.Text(i, CESEnum_GH.ParamName) & cstInputVarSpiltChar2 & .Text(i, CESEnum_GH.ParamVal), GetInputVar, cstInputVarSpiltChar1, False)

                        Exit For
                    End If
                Next
            Next

        End With

    End Function

    ''' <summary>
    ''' Collects the input-variable names of all loaded rules into m_sUsedParamNames, dropping
    ''' anything after a colon. Load calls it before InitGrd, which uses the result.
    ''' </summary>
    Private Sub GetUsedParamNames()
        Dim j As Integer
        Dim sParamMap() As String

        Dim ctrl As New cRuleAgent
        ctrl.Connect(g_newConnState)
        For i = 0 To m_oRules.Count - 1
            Dim tmprule As cRuleQry = m_oRules.Item(i)

            Dim sInputVar As String = ctrl.getInputVar(tmprule.RuleSpec)
            If Len(sInputVar) > 0 Then
                sParamMap = sInputVar.Split(",")
                For j = 0 To sParamMap.Length - 1
                    Dim sParam As String = sParamMap(j)
                    Dim sKeyValue() As String = sParam.Split(":")
                    AppItemToList(sKeyValue(0), m_sUsedParamNames, ",", False)
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns Nothing when there is no caller map or it lacks the name, which leaves the grid cell
    ''' empty.
    ''' </summary>
    Private Function GetV(ByVal paramName As String) As Object
        If m_hWordParam Is Nothing Then
            Return Nothing
        End If
        If Not m_hWordParam.ContainsKey(paramName) Then
            Return Nothing
        End If
        Return m_hWordParam(paramName)
    End Function

    ''' <summary>
    ''' True when some name a rule uses is not supplied by the caller or has an empty value. False
    ''' when no rule uses any name, or every name has a value.
    ''' </summary>
    Private Function NeedInputParam() As Boolean
        If String.IsNullOrEmpty(m_sUsedParamNames) Then
            Return False
        End If
        If m_hWordParam Is Nothing Then
            Return True
        End If
        Dim sArr() As String = m_sUsedParamNames.Split(","c)
        For Each s As String In sArr
            If Not m_hWordParam.ContainsKey(s) OrElse String.IsNullOrEmpty(m_hWordParam(s)) Then
                Return True
            End If
        Next
        Return False
    End Function

End Class
End Namespace
