' A modal dialog for picking the destination data table of a rule and, for table-on-template
' rules, an optional filter condition. The caller passes starting values through SetPubVar, opens
' the dialog with ShowAndReturn and reads the choice back through GetPubVar. On load it builds a
' menu tree of template folders and fills a grid with non-master tables from the repository.
' Choosing a tree node refilters the grid, and entering a grid row copies that row into the
' destination fields that OK hands back. The condition text is edited through the expression
' dialog, which is given the selected template's master tables.
Option Strict Off
Option Explicit On
Imports ESCOREARRLib
Imports CESUTILLib
Imports CESEnum
Namespace FenvaVex
Friend Class frmDgn_Rule_TableOnTmp
    Inherits BaseDialogForm

    ''' <summary>
    ''' The enum values name the grid columns, in the order InitForm_grd adds them, for grd.Text,
    ''' FindRow and SetRow.
    ''' </summary>
    Private Enum CESEnum_GH
        DtName = 1
        RtName = 2
        DtId = 3
        RtId = 4
    End Enum

    Private Enum CESEnum_TreeNode
        NodAll = 1
    End Enum

    ''' <summary>
    ''' Template ID passed to the expression dialog. It is separate from m_sRtIdDest, which is the
    ''' template of the chosen table.
    ''' </summary>
    Private m_sRtId As String '模板ID
    Private m_iRuleType As Enum_RuleType 'RuleType
    ''' <summary>
    ''' Holds every table the designer user can see, loaded in the Load handler. Each grid refill
    ''' reads from this list.
    ''' </summary>
    Private m_oTabs As New ESRtTables
    Private oRttRepo As New ESRtTableRepo

    '传入传出
    Private m_sRtIdDest As String
    ''' <summary>
    ''' These fields start from SetPubVar, change as grid rows are entered and are returned by
    ''' GetPubVar.
    ''' </summary>
    Private m_sRtNameDest As String
    Private m_iDtIdDest As Integer
    Private m_sDtNameDest As String
    Private m_bNeedCond As Boolean
    Private m_sCond As String

    ''' <summary>
    ''' The menu list that builds the tree. GetRtIdsFromMenu searches it again when a folder node is
    ''' selected.
    ''' </summary>
    Private m_oMenu As New cMenus
    ''' <summary>
    ''' The two values are stored before ShowDialog because the Load handler and InitForm_Layout
    ''' read them.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal sRtId As String, ByVal iRuleType As Enum_RuleType) As System.Windows.Forms.DialogResult
        m_sRtId = sRtId
        m_iRuleType = iRuleType

        ShowAndReturn = Me.ShowDialog()
    End Function

    '==================================================================================
    '函数名：SetPubVar
    '日期：2008-01-22
    '参数:
    '返回值:Boolean
    '功能:接收上层传入变量
    '==================================================================================
    Public Sub SetPubVar( _
        ByVal dtIdDest As Integer, _
        ByVal dtNameDest As String, _
        Optional ByVal rtIdDest As String = "", _
        Optional ByVal rtNameDest As String = "", _
        Optional ByVal needCon As Boolean = False, _
        Optional ByVal cond As String = "" _
    )
        ' Call this before ShowAndReturn, because Load uses these values to preselect the tree
        ' node, the grid row and the condition mode.
        m_iDtIdDest = dtIdDest
        m_sDtNameDest = dtNameDest
        m_sRtIdDest = rtIdDest
        m_sRtNameDest = rtNameDest
        m_bNeedCond = needCon
        m_sCond = cond
    End Sub

    '==================================================================================
    '函数名：GetPubVar
    '日期：2008-01-22
    '参数:
    '返回值:
    '功能:给上层返回值
    '==================================================================================
    Public Sub GetPubVar( _
        ByRef dtIdDest As String, _
        ByRef dtNameDest As String, _
        Optional ByRef rtIdDest As String = "", _
        Optional ByRef rtNameDest As String = "", _
        Optional ByRef cond As String = "" _
    )
        ' DtId is returned as a string. cond is written only when a condition is required, so
        ' otherwise the caller's variable keeps its value.
        dtIdDest = CStr(m_iDtIdDest)
        dtNameDest = m_sDtNameDest
        rtIdDest = m_sRtIdDest
        rtNameDest = m_sRtNameDest

        If m_bNeedCond = True Then
            cond = m_sCond
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdExpr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExpr.Click
        On Error GoTo ErrHandler
        Dim fDgn_Exp As frmDgn_Exp
        '已选定的数据表
        Dim i As Integer
        Dim tabs As String
        Dim tabTmp As String
        Dim oTab As ESRtTable

        tabs = ""
        tabTmp = ""

        ' Gathers the master tables of the chosen destination template into a comma-separated
        ' list, so the expression dialog can offer them as fields.
        For i = 0 To m_oTabs.Count - 1
            oTab = m_oTabs.Item(i)
            If oTab.RtId = m_sRtIdDest And oTab.Style = CESEnum_TabStyle.EStyle_Master Then
                ' The name may end with the template name in parentheses. For Name "Orders(Sales)"
                ' and RtName "Sales", Right(Name, 7) = "(Sales)" matches and Mid keeps the first
                ' 13 - 7 = 6 characters, "Orders".
                If Microsoft.VisualBasic.Right(oTab.Name, Microsoft.VisualBasic.Len(oTab.RtName) + 2) = "(" & oTab.RtName & ")" Then
                    tabTmp = Microsoft.VisualBasic.Mid(oTab.Name, 1, Microsoft.VisualBasic.Len(oTab.Name) - (Microsoft.VisualBasic.Len(oTab.RtName) + 2))
                Else
                    tabTmp = oTab.Name
                End If
                AppItemToList(tabTmp, tabs, ",", True)
            End If
            oTab = Nothing
        Next i

        fDgn_Exp = New frmDgn_Exp

        ' After the dialog returns OK, m_sCond is compared with the text box and copied into it
        ' when they differ.
        If fDgn_Exp.ShowAndReturn(m_sCond, False, Enum_ExpDataType.EDT_Char, Enum_esExpUseFor.EExpForReadview, Enum_ExpDataType.EDT_Char, tabs, m_sRtId, "", False, 0, "", "", "", "") = System.Windows.Forms.DialogResult.OK Then
            If m_sCond <> txtcondition.Text Then
                '重写明细主表条件
                txtcondition.Text = m_sCond
            End If
        End If
        Exit Sub
ErrHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        On Error GoTo ErrHandler

        ' Both checks raise error 37508 into the handler. The message is shown and the dialog
        ' stays open with no result set.
        If Microsoft.VisualBasic.Len(txtDtName.Text) = 0 Then
            Err.Raise(37508, , ResourceControl.LoadResString("R37508"))
        End If

        If m_bNeedCond = True And Microsoft.VisualBasic.Len(txtcondition.Text) = 0 Then
            Err.Raise(37508, , ResourceControl.LoadResString("R37509"))
        End If

        ' The text box is the source of the condition. It is stored so GetPubVar can return it.
        m_sCond = txtcondition.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

        Exit Sub
ErrHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    Private Sub frmDgn_Rule_TableOnTmp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrHandler

        ' InitForm builds the tree and selects the root before m_oTabs is loaded. The grid is
        ' therefore filled again below, once the tables exist.
        InitForm()

        oRttRepo.Connect(g_newConnState, "", "")
        m_oTabs = oRttRepo.GetAllForDesigner(g_newConnState.loginInfo.userId, False, True)
        If m_oTabs Is Nothing Then
            Err.Raise((oRttRepo.ErrNumber), , oRttRepo.ErrDescription)
        End If

        If m_sRtIdDest <> "" Then
            ' Setting SelectedNode raises AfterSelect, which fills the grid for that template.
            ' With no template given, the root ("All") list is shown instead.
            tv.SelectedNode = tv.GetNode("N" & m_sRtIdDest)
        Else
            tv_AfterSelect(tv, New TreeViewEventArgs(tv.Nodes(0)))
        End If

        ' Only table-on-template rules use a condition. For every other rule type the no-condition
        ' option is forced and m_bNeedCond is cleared.
        If m_iRuleType = Enum_RuleType.ERTT_TableOnTmp Then
            If m_bNeedCond Then
                _optType_1.Checked = True
            Else
                _optType_0.Checked = True
            End If
            txtcondition.Text = m_sCond

            If Not m_bNeedCond Then
                cmdExpr.Enabled = False
                txtcondition.Enabled = False
            End If
            Call SetFraCondCaption()
        Else
            _optType_0.Checked = True
            m_bNeedCond = False
        End If

        '选中点Ok的表
        If Not String.IsNullOrEmpty(m_sDtNameDest) Then
            txtDtName.Text = m_sDtNameDest
            Dim rowId As Integer
            ' Looks up the incoming table name in the name column. A result of -1 or less means no
            ' row is selected, but the text box still shows the name and OK is enabled.
            rowId = grd.FindRow(CESEnum_GH.DtName, m_sDtNameDest, 0)
            If rowId >= 0 Then
                grd.SelectedRow(rowId)
            End If
            cmdOk.Enabled = True
        End If
        ' The search control is attached to the grid only after the grid has been filled.
        uo_Search.Grid = grd
        uo_Search.HideResult()
        Exit Sub

ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    Private Sub InitForm()
        Call InitForm_Layout()
        Call InitForm_tv()
        Call InitForm_grd()
    End Sub

    Private Sub InitForm_Layout()
        ' For transfer-to-template rules the condition frame is hidden. Its height is given to the
        ' table frame, the tree and the grid so no gap remains.
        If m_iRuleType = Enum_RuleType.ERTT_TableOnTmp Then
            lblNote.Visible = False
        ElseIf m_iRuleType = Enum_RuleType.ERTT_TransToTmp Then
            lblNote.Visible = True
            fraCond.Visible = False

            Dim h As Integer
            h = fraCond.Height
            fraTable.Height = fraTable.Height + h
            tv.Height = tv.Height + h
            grd.Height = grd.Height + h
        End If
    End Sub

    Private Sub InitForm_tv()
        Dim fKey As String
        Dim L_Key As String
        Dim aryPath() As String

        Dim lMenuIdx As Integer
        Dim oMenuItem As CESType_ESMenuItem

        '=== 显示"全部" ===
        tv.AddNode("N", ResourceControl.LoadResString("R37505", "全部"), "", "folder", "", False, False, False, Nothing) 'RtId
        tv.Nodes(0).Expand()

        m_oMenu = SimpleQry.GetMenuOfDesigner(g_newConnState.loginInfo.userId, False, True, False)

        '读模板从属目录
        '初始化TreeView 依次加入结点
        For lMenuIdx = 0 To m_oMenu.Count - 1
            oMenuItem = m_oMenu.Item(lMenuIdx)

            ' An id that is already in the tree is skipped, so repeated menu items add only one
            ' node.
            If tv.GetNode("N" & oMenuItem.Id) Is Nothing Then
                '获取结点的父结点
                If oMenuItem.Path = "" Then
                    L_Key = ""
                Else
                    ' Path is taken to be wrapped in one character at each end. For ".3.12." Mid
                    ' gives "3.12", and the last segment, "12", becomes the parent key.
                    L_Key = Microsoft.VisualBasic.Mid(oMenuItem.Path, 2, Microsoft.VisualBasic.Len(oMenuItem.Path) - 2)
                End If
                If L_Key = "" Then
                    fKey = ""
                Else
                    aryPath = Split(L_Key, ".")
                    fKey = aryPath(UBound(aryPath))
                End If
                AddTvNode(oMenuItem.Id, oMenuItem.Name, fKey, oMenuItem.Menu, L_Key, oMenuItem.MenuPath)
            End If
            oMenuItem = Nothing
        Next lMenuIdx

        ' This fills the grid for "All". It runs before the tables are loaded, so the Load handler
        ' fills the grid again.
        tv_AfterSelect(tv, New TreeViewEventArgs(tv.Nodes("N")))
    End Sub

    Private Sub AddTvNode(ByVal key As String, ByVal text As String, ByVal fKey As String, ByVal menu As String, ByVal menuPath As String, ByVal fullPath As String)
        Dim aryMenuPath() As String
        Dim aryFullPath() As String
        Dim i As Integer
        Dim newKey As String
        Dim L_Key As String

        ' With no parent, the template hangs directly under the root. Template nodes use the "tmp"
        ' image and folders use "folder".
        If fKey = "" Then
            tv.AddNode("N" & key, text, "N", "tmp", "", False, False, False, Nothing)
        Else
            L_Key = "N" & fKey
            If tv.GetNode(L_Key) Is Nothing Then
                If menuPath = "" Then
                    tv.AddNode(L_Key, menu, "N", "folder", "", False, False, False, Nothing)
                    tv.AddNode("N" & key, text, L_Key, "tmp", "", False, False, False, Nothing)
                Else
                    ' When the parent folder is missing, each ancestor in the dotted path is
                    ' created under the previous one, starting from the root. The display text
                    ' comes from the matching comma-separated entry of fullPath, so both lists
                    ' must line up position by position.
                    aryMenuPath = Split(menuPath, ".")
                    aryFullPath = Split(fullPath, ",")
                    newKey = "N"
                    For i = 0 To UBound(aryMenuPath)
                        If tv.GetNode("N" & aryMenuPath(i)) Is Nothing Then
                            tv.AddNode("N" & aryMenuPath(i), aryFullPath(i), newKey, "folder", "", False, False, False, Nothing)
                        End If
                        newKey = "N" & aryMenuPath(i)
                    Next
                    tv.AddNode("N" & key, text, L_Key, "tmp", "", False, False, False, Nothing)
                End If
            Else
                tv.AddNode("N" & key, text, L_Key, "tmp", "", False, False, False, Nothing)
            End If
        End If
    End Sub

    Private Sub InitForm_grd()
        With grd
            .Columns.Clear()
            .ClearCols()

            '标识RtId/DtId
            .AddCol(ResourceControl.LoadResString("R37510", "数据表"), 100, , , DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal) 'DtTmpName
            .AddCol(ResourceControl.LoadResString("R37511", "模板名"), 100, , , DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal) '"模板名"
            ' DtId and RtId are zero-width columns. They carry the ids that grd_RowEnter reads
            ' back.
            .AddCol("DtId", 0, , , DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal) 'DtId
            .AddCol("RtId", 0, , , DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal) 'RtId

            ' Clearing the row count lets tv_AfterSelect append rows from an empty grid on every
            ' refill.
            .RowCount = 0
        End With
    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        ' RowEnter runs first so the destination fields match the clicked row. Header clicks, with
        ' index -1, are ignored before OK is triggered.
        grd_RowEnter(sender, e)
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        cmdOk_Click(cmdOk, New System.EventArgs())
    End Sub

    Private Sub SetFraCondCaption()
        ' The frame caption combines the resource text with the chosen template and table names.
        ' It is refreshed whenever a row is entered.
        fraCond.Text = ErrorControl.GetErrMsg(ResourceControl.LoadResString("R37504"), m_sRtNameDest, m_sDtNameDest)
    End Sub

    Private Sub optType_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optType_0.Click, _optType_1.Click
        ' The sender is late-bound under Option Strict Off. _optType_0 means no condition, so the
        ' text is cleared and the editor is disabled. The other option enables them.
        If eventSender.Checked Then
            On Error GoTo ErrHandle

            If eventSender.name = "_optType_0" Then
                m_bNeedCond = False

                cmdExpr.Enabled = False
                txtcondition.Text = ""
                txtcondition.Enabled = False
            Else
                m_bNeedCond = True
                cmdExpr.Enabled = True
                txtcondition.Enabled = True
            End If
            Exit Sub

ErrHandle:
            ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        End If
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        On Error GoTo ErrHandle

        InitForm_grd()

        Dim RecCount As Integer
        RecCount = m_oTabs.Count
        If RecCount = 0 Then
            Exit Sub
        End If

        Dim i As Integer
        Dim dtName As String
        Dim oTab As ESRtTable
        Dim rtIds As String

        ' "All" lists every non-master table. A folder node lists tables whose template id is
        ' among the ids GetRtIdsFromMenu returns. A leaf node lists tables of the template whose
        ' id follows the "N".
        If e.Node.Name = "N" Then
            '选择"全部"
            For i = 0 To RecCount - 1
                oTab = m_oTabs.Item(i)
                If oTab.Style <> CESEnum_TabStyle.EStyle_Master Then
                    '非明细主表
                    grd.RowCount = grd.RowCount + 1
                    If Microsoft.VisualBasic.Right(oTab.Name, Microsoft.VisualBasic.Len(oTab.RtName) + 2) = "(" & oTab.RtName & ")" Then
                        dtName = Microsoft.VisualBasic.Mid(oTab.Name, 1, Microsoft.VisualBasic.Len(oTab.Name) - (Microsoft.VisualBasic.Len(oTab.RtName) + 2))
                    Else
                        dtName = oTab.Name
                    End If
                    grd.SetRow(grd.RowCount - 1, dtName, oTab.RtName, oTab.DtId, oTab.RtId)
                End If
                oTab = Nothing
            Next i
        Else
            If e.Node.Nodes.Count > 0 Then
                '选择目录
                rtIds = GetRtIdsFromMenu()
                For i = 0 To RecCount - 1
                    oTab = m_oTabs.Item(i)
                    ' Wrapping both sides in commas prevents partial matches. Id "1" is not found
                    ' in ",12,34," but is found in ",12,1,".
                    If InStr("," & rtIds & ",", "," & oTab.RtId & ",") > 0 And oTab.Style <> CESEnum_TabStyle.EStyle_Master Then
                        '非明细主表
                        grd.RowCount = grd.RowCount + 1
                        If Microsoft.VisualBasic.Right(oTab.Name, Microsoft.VisualBasic.Len(oTab.RtName) + 2) = "(" & oTab.RtName & ")" Then
                            dtName = Microsoft.VisualBasic.Mid(oTab.Name, 1, Microsoft.VisualBasic.Len(oTab.Name) - (Microsoft.VisualBasic.Len(oTab.RtName) + 2))
                        Else
                            dtName = oTab.Name
                        End If
                        grd.SetRow(grd.RowCount - 1, dtName, oTab.RtName, oTab.DtId, oTab.RtId)
                    End If
                    oTab = Nothing
                Next i
            Else
                '选择子目录
                For i = 0 To RecCount - 1
                    oTab = m_oTabs.Item(i)
                    If oTab.RtId = Microsoft.VisualBasic.Mid(e.Node.Name, 2) And oTab.Style <> CESEnum_TabStyle.EStyle_Master Then
                        '非明细主表
                        grd.RowCount = grd.RowCount + 1
                        If Microsoft.VisualBasic.Right(oTab.Name, Microsoft.VisualBasic.Len(oTab.RtName) + 2) = "(" & oTab.RtName & ")" Then
                            dtName = Microsoft.VisualBasic.Mid(oTab.Name, 1, Microsoft.VisualBasic.Len(oTab.Name) - (Microsoft.VisualBasic.Len(oTab.RtName) + 2))
                        Else
                            dtName = oTab.Name
                        End If
                        grd.SetRow(grd.RowCount - 1, dtName, oTab.RtName, oTab.DtId, oTab.RtId)
                    End If
                    oTab = Nothing
                Next i
            End If
        End If

        Exit Sub

ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    Private Function GetRtIdsFromMenu() As String
        Dim rtIds As String
        Dim iCount As Integer
        rtIds = ""

        For iCount = 0 To m_oMenu.Count - 1
            With m_oMenu.Item(iCount)
                ' A menu item belongs to the current node when its Path equals the node id or
                ' contains the id between dots. For node "N12", Path ".3.12.7." matches.
                If Microsoft.VisualBasic.Mid(tv.CurrentNode.Name, 2) = .Path Or InStr(1, .Path, "." & Microsoft.VisualBasic.Mid(tv.CurrentNode.Name, 2) & ".") > 0 Then
                    rtIds = IIf(rtIds = "", .Id, rtIds & "," & .Id)
                End If
            End With
        Next iCount

        GetRtIdsFromMenu = rtIds
    End Function

    ''' <summary>
    ''' Routes to cmdExpr_Click so double-clicking the condition opens the same expression dialog as
    ''' the button.
    ''' </summary>
    Private Sub txtcondition_DblClick()
        On Error GoTo ErrHandle
        Call cmdExpr_Click(cmdExpr, New System.EventArgs())
        Exit Sub

ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    Private Sub grd_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.RowEnter
        On Error GoTo ErrHandle

        If e.RowIndex < 0 And e.ColumnIndex < 0 Then Exit Sub
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        ' A row with an empty name stops here, leaving the destination fields and the OK button
        ' unchanged.
        txtDtName.Text = grd.Text(e.RowIndex, CESEnum_GH.DtName)
        If String.IsNullOrEmpty(txtDtName.Text) Then
            Exit Sub
        End If

        Dim rtIdDestOld As String
        rtIdDestOld = m_sRtIdDest

        m_sRtIdDest = grd.Text(e.RowIndex, CESEnum_GH.RtId)
        m_sRtNameDest = grd.Text(e.RowIndex, CESEnum_GH.RtName)

        ' DtId is parsed only when the cell is non-empty. Otherwise the previous DtId is kept.
        If grd.Text(e.RowIndex, CESEnum_GH.DtId) <> "" Then
            m_iDtIdDest = CInt(grd.Text(e.RowIndex, CESEnum_GH.DtId))
        End If

        m_sDtNameDest = grd.Text(e.RowIndex, CESEnum_GH.DtName)

        ' A condition written for one template's master tables does not apply to another template,
        ' so changing template clears it.
        If m_sRtIdDest <> rtIdDestOld Then '不同模板目的明细表重新设置条件表达式
            txtcondition.Text = ""
        End If

        Call SetFraCondCaption()

        cmdOk.Enabled = True


        Exit Sub
ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub
End Class
End Namespace
