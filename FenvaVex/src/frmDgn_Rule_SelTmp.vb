' Lets the user pick one report template (or, for word-adjust rules, one word template) from a
' folder tree and a name list, and hands the choice back to the caller. ShowAndReturn copies the
' caller's values into fields and shows the form modally; the Load handler fetches the template
' list, builds the grid and the folder tree, then preselects the caller's current template.
' Choosing a tree node refills the grid through tv_AfterSelect and ShowTmp, and entering a grid
' row stores that row's id and name in the destination fields. Those fields go back to the caller
' only when the dialog closes with OK.
Option Strict Off
Option Explicit On
Imports CLDBCommon.CSearchAPI
Namespace FenvaVex
Friend Class frmDgn_Rule_SelTmp
    Inherits BaseDialogForm
    '选择报表公用函数
    Private m_sRtId As String
    ''' <summary>
    ''' The destination id and name start as the caller's values and are overwritten by grd_RowEnter
    ''' whenever a row with a non-empty name is entered.
    ''' </summary>
    Private m_sRtIdDest As String
    Private m_sRtNameDest As String
    Private m_iRuleType As Enum_RuleType
    ''' <summary>
    ''' Only one of these two lists is filled, chosen in the Load handler by the rule type; the
    ''' other stays empty.
    ''' </summary>
    Private m_oTmps As New cTmps
    Private m_oTmpWords As New ESTmpWords

    ''' <summary>
    ''' Column indexes passed to grd.Text and grd.FindRow to read the visible name column and the id
    ''' column.
    ''' </summary>
    Private Enum CESEnum_GH
        RtName = 1
        RtId = 2
    End Enum

    ''' <summary>
    ''' The ByRef arguments are written back only on OK, so a cancelled dialog leaves the caller's
    ''' variables untouched.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef sRtId As String, ByRef sRtIdDesc As String, _
                                            ByRef sRtNameDesc As String, ByRef eRuleType As Enum_RuleType) As DialogResult
        m_sRtId = sRtId
        m_sRtIdDest = sRtIdDesc
        m_sRtNameDest = sRtNameDesc
        m_iRuleType = eRuleType
        ShowAndReturn = ShowDialog()
        If ShowAndReturn = Windows.Forms.DialogResult.OK Then
            sRtId = m_sRtId
            sRtIdDesc = m_sRtIdDest
            sRtNameDesc = m_sRtNameDest
            eRuleType = m_iRuleType
        End If
        ' Form settings are saved whatever the dialog result, matching the load done in the Load
        ' handler.
        SettingXmlHelper.SaveFormSettingsXml(Me, "", 0)
    End Function

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, _
                                ByVal eventArgs As System.EventArgs) _
                                Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, _
                            ByVal eventArgs As System.EventArgs) _
                            Handles cmdOk.Click
        On Error GoTo ErrorHandler
        ' The name box is filled only by grd_RowEnter or FillData, so an empty box means no
        ' template was chosen.
        If Len(txtRtNameDest.Text) = 0 Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R36907"))
            Exit Sub
        End If
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        Exit Sub

ErrorHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Text, True, 0)
    End Sub

    Private Sub frmDgn_Rule_SelTmp_Load(ByVal eventSender As System.Object, _
                                        ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler
        SettingXmlHelper.LoadFormSettingsXml(Me, "", 0)
        If (m_iRuleType = Enum_RuleType.emTmpAdjustWord) Then
            ' Word-adjust rules list word templates; every other rule type lists the current
            ' user's report templates.
            m_oTmpWords = SimpleQry.GetWordTmps()
        Else
            m_oTmps = SimpleQry.GetTmps(ModUIPubDef.g_newConnState.loginInfo.userId, False, False, True, False, False, False)
        End If
        ' The grid columns must exist before InitTree, because InitTree ends by selecting the root
        ' node, which fills the grid.
        InitFormGrd()
        InitTree()

        If m_iRuleType = Enum_RuleType.emTmpDel Then
            Me.Text = ResourceControl.LoadResString("R36901", "选择要删除的报表")
        ElseIf m_iRuleType = Enum_RuleType.emTmpNew _
            OrElse m_iRuleType = Enum_RuleType.emTmpAdjustWord Then
            Me.Text = ResourceControl.LoadResString("R36902", "选择要新建的报表")
        End If
        ' A non-empty incoming name means the caller already has a target, so the dialog opens
        ' with it preselected.
        If m_sRtNameDest <> "" Then
            FillData()
        End If

        Me.TmpSearchBox.Grid = grd
ExitHandler:
        Exit Sub

ErrorHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Text, True, 0)
        Resume ExitHandler
    End Sub

    Private Sub FillData()
        txtRtNameDest.Text = m_sRtNameDest
        Dim lNodeCount As Integer = tv.Nodes.Count
        Dim oTmp As cTmp
        Dim oTmpWord As ESTmpWord
        Dim oNode As Windows.Forms.TreeNode

        Dim lnKeyIndex As Integer

        ' An empty tree means no folder node could be found to select.
        If lNodeCount = 0 Then
            Exit Sub
        End If
        If m_iRuleType = Enum_RuleType.emTmpAdjustWord Then
            oTmpWord = m_oTmpWords.ItemById(m_sRtIdDest)
            If Not oTmpWord Is Nothing Then
                ' Folder node keys are "C" plus the class id, the same scheme AddClassToTree uses
                ' with path segments.
                oNode = tv.GetNode("C" & oTmpWord.ClassId)
                If oNode IsNot Nothing Then
                    tv.SelectedNode = oNode
                    ' The handler is called directly so that the grid holds this folder's
                    ' templates before FindRow searches it for the id.
                    tv_AfterSelect(tv, New TreeViewEventArgs(oNode))
                    ' FindRow searches the id column; a negative result means the row is absent
                    ' and nothing is selected.
                    lnKeyIndex = grd.FindRow(CInt(CESEnum_GH.RtId), m_sRtIdDest, 0)
                    If lnKeyIndex >= 0 Then
                        grd.SelectedRow(lnKeyIndex)
                    End If
                End If
            End If
        Else
            oTmp = m_oTmps.ItemById(m_sRtIdDest)
            If Not oTmp Is Nothing Then
                oNode = tv.GetNode("C" & oTmp.ClassId)
                If oNode IsNot Nothing Then
                    tv.SelectedNode = oNode
                    tv_AfterSelect(tv, New TreeViewEventArgs(oNode))
                    lnKeyIndex = grd.FindRow(CInt(CESEnum_GH.RtId), m_sRtIdDest, 0)
                    If lnKeyIndex >= 0 Then
                        grd.SelectedRow(lnKeyIndex)
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub InitTree()

        Dim lnIdx As Integer

        tv.ImageList = ImageLst
        '增加节点
        tv.AddNode("A", ResourceControl.LoadResString("R36908", "全部"), "", "folder", "", False, False, False, Nothing)
        Dim sPath As String = ""

        If m_iRuleType = Enum_RuleType.emTmpAdjustWord Then
            For lnIdx = 0 To m_oTmpWords.Count - 1
                If m_oTmpWords.Item(lnIdx).Path = "" Then
                    sPath = ""
                Else
                    ' Mid drops the first and last characters, so a stored path ".3.7." becomes
                    ' "3.7".
                    sPath = Mid(m_oTmpWords.Item(lnIdx).Path, 2, Len(m_oTmpWords.Item(lnIdx).Path) - 2)
                End If
                AddClassToTree(m_oTmpWords.Item(lnIdx).ClassFullName, sPath)
            Next
        Else
            For lnIdx = 0 To m_oTmps.Count - 1
                If m_oTmps.Item(lnIdx).Path = "" Then
                    sPath = ""
                Else
                    sPath = Mid(m_oTmps.Item(lnIdx).Path, 2, Len(m_oTmps.Item(lnIdx).Path) - 2)
                End If
                AddClassToTree(m_oTmps.Item(lnIdx).ClassFullName, sPath)
            Next
        End If

        tv.Nodes("A").Expand()
        tv.SelectedNode = tv.Nodes("A")
        tv_AfterSelect(tv, New TreeViewEventArgs(tv.Nodes("A")))
    End Sub

    ''' <summary>
    ''' Walks the comma-separated class names and the dot-separated path in step, so the path must
    ''' have at least as many segments as there are names. For example, "Finance,Monthly" with "3.7"
    ''' gives node C3 "Finance" under A and node C7 "Monthly" under C3. Nodes that already exist are
    ''' reused, so templates sharing folders add no duplicates.
    ''' </summary>
    Private Sub AddClassToTree(ByVal classFullName As String, ByVal path As String)
        If path = "" Then Exit Sub
        Dim ClassFullNameArray() As String
        Dim PathArray() As String
        Dim lnIdx As Integer
        Dim oNode As Windows.Forms.TreeNode = Nothing
        Dim sParentNodeKey As String = ""
        Dim sCurNodeKey As String

        ClassFullNameArray = Split(classFullName, ",")
        PathArray = Split(path, ".")

        For lnIdx = 0 To UBound(ClassFullNameArray)
            sCurNodeKey = "C" & PathArray(lnIdx)
            oNode = tv.GetNode(sCurNodeKey)
            If oNode Is Nothing Then
                ' The first segment hangs under the root "A"; each later one hangs under the node
                ' of the segment before it.
                tv.AddNode(sCurNodeKey, ClassFullNameArray(lnIdx), CStr(IIf(sParentNodeKey = "", "A", sParentNodeKey)), "folder", "", False, False, False, Nothing)
            End If
            sParentNodeKey = sCurNodeKey
        Next lnIdx
    End Sub

    Private Sub InitFormGrd()
        With grd
            .AddCol(ResourceControl.LoadResString("R36909"), 310, Ocx11.MyGrid.CESEnum_GridColEditStyle.emTextBox, _
                    Ocx11.MyGrid.CESEnum_GridColDataType.emText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, _
                    False, True, False, "", DataGridViewImageCellLayout.Normal)
            ' A zero-width column keeps the id in the grid without showing it.
            .AddCol("RtId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.emTextBox, _
                    Ocx11.MyGrid.CESEnum_GridColDataType.emText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, _
                    False, True, False, "", DataGridViewImageCellLayout.Normal)
        End With
    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        ' A double-click first records the clicked row and then runs the normal OK check, so it
        ' confirms that row at once.
        grd_RowEnter(sender, e)
        cmdOk_Click(cmdOk, New System.EventArgs())
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        ' Strips the one-character key prefix ("A" or "C") to get the class id, or an empty string
        ' for the root.
        ShowTmp(Microsoft.VisualBasic.Right(e.Node.Name, Microsoft.VisualBasic.Len(e.Node.Name) - 1))
    End Sub

    Private Sub ShowTmp(Optional ByVal className As String = "")
        Dim i As Integer
        ' The grid is cleared first, so each folder selection replaces the list instead of adding
        ' to it.
        grd.RowCount = 0

        Dim lnRowIndex As Integer
        If m_iRuleType = Enum_RuleType.emTmpAdjustWord Then
            For i = 0 To m_oTmpWords.Count - 1
                With m_oTmpWords.Item(i)
                    ' An empty class id, which comes from the root, lets every template through.
                    If String.IsNullOrEmpty(className) OrElse InPath(className, .Path) Then
                        grd.RowCount = grd.RowCount + 1
                        lnRowIndex = grd.RowCount - 1
                        grd.SetRow(lnRowIndex, .RtName, .RtId)
                    End If
                End With
            Next
        Else
            For i = 0 To m_oTmps.Count - 1
                With m_oTmps.Item(i)
                    If String.IsNullOrEmpty(className) OrElse InPath(className, .Path) Then
                        grd.RowCount = grd.RowCount + 1
                        lnRowIndex = grd.RowCount - 1
                        grd.SetRow(lnRowIndex, .RtName, .RtId)
                    End If
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Matches on the stored path with its outer dots, so the folder "3" matches ".3.7.", and
    ''' selecting a parent folder also lists the templates in its subfolders.
    ''' </summary>
    Private Function InPath(ByVal className As String, ByVal path As String) As Boolean
        InPath = False
        If className = path Then
            InPath = True
        Else
            If InStr(1, path, "." & className & ".") > 0 Then
                InPath = True
            End If
        End If
    End Function

    Private Sub grd_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.RowEnter
        Dim curGrd As Ocx11.MyGrid

        If e.RowIndex < 0 And e.ColumnIndex < 0 Then
            Exit Sub
        End If

        curGrd = grd

        If e.RowIndex < 0 Then
            Exit Sub
        End If
        txtRtNameDest.Text = curGrd.Text(e.RowIndex, CInt(CESEnum_GH.RtName))
        ' A blank name leaves the previous id and name in place and the OK button unchanged.
        If String.IsNullOrEmpty(txtRtNameDest.Text) Then Return
        m_sRtIdDest = curGrd.Text(e.RowIndex, CInt(CESEnum_GH.RtId))
        m_sRtNameDest = curGrd.Text(e.RowIndex, CInt(CESEnum_GH.RtName))
        cmdOk.Enabled = True
    End Sub
End Class
End Namespace
