' A modal dialog that lists the tables of one report form type as a checkable tree, with each
' table's fields under it, and hands back the fields the user ticks. ShowAndReturn stores its
' inputs in member fields before calling ShowDialog, because the Load handler reads them to build
' the tree. Tables become nodes named "T" plus the table id, and fields become their children
' named "F" plus the field id. On OK the checked field nodes become comma-separated id and
' "table.field" name lists, which ShowAndReturn copies to its ByRef arguments.
Option Strict Off
Option Explicit On

Namespace FenvaVex
Friend Class frmDgn_SelFlds
    Inherits BaseDialogForm
    Private m_sRtId As String '报表单型ID
    Private m_sFldIds As String
    Private m_sFldNames As String
    Private m_sCaption As String
    Private m_bDetailNumOnly As Boolean '是否只需要数值型字段
    Private m_bMultiSel As Boolean '是否需要多选
    '-----------------------------------------------------------------------------------
    ' 功    能: 显示根据传入的参数筛选的表单字段，并返回用户选择的字段id，名称
    '-----------------------------------------------------------------------------------
    ' 参数: rtId             单型ID
    '       caption          窗体caption
    '       fldIds (in/out)  字段ID，用逗号分隔
    '       fldNames(out )   字段名称，用逗号分隔
    ' 返回值: OK/Cancel
    '-----------------------------------------------------------------------------------
    Public Overloads Function ShowAndReturn(ByVal rtId As String, ByVal caption As String, ByRef fldIds As String, ByRef fldNames As String, Optional ByVal DetailNumOnly As Boolean = False, Optional ByVal multiSel As Boolean = True) As System.Windows.Forms.DialogResult
        m_sRtId = rtId
        m_sFldIds = fldIds
        m_sCaption = caption
        m_bDetailNumOnly = DetailNumOnly
        m_bMultiSel = multiSel
        Dim ret As System.Windows.Forms.DialogResult = Me.ShowDialog()
        ' On Cancel or close the ByRef arguments are left as the caller passed them.
        If ret.Equals(System.Windows.Forms.DialogResult.OK) Then
            fldIds = m_sFldIds
            fldNames = m_sFldNames
        End If
        Return ret
    End Function
    '-----------------------------------------------------------------------------------
    ' 全选
    '-----------------------------------------------------------------------------------
    Private Sub chkAll_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAll.CheckedChanged
        Dim Cnt As Integer
        Dim bCheck As Boolean

        Cnt = tv.GetNodeCount(False)
        ' With an empty tree there is nothing to choose, so OK stays disabled.
        If Cnt = 0 Then
            cmdOk.Enabled = False
            Exit Sub
        End If
        bCheck = chkAll.CheckState = System.Windows.Forms.CheckState.Checked
        Call tv.CheckedAllNodes(bCheck)
        ' Unticking everything disables OK; ticking everything enables it.
        cmdOk.Enabled = bCheck
    End Sub
    '-----------------------------------------------------------------------------------
    ' 取消，不修改并关闭窗体
    '-----------------------------------------------------------------------------------
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    '-----------------------------------------------------------------------------------
    ' 选择确认，返回选择内容，并关闭窗体
    '-----------------------------------------------------------------------------------
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim nds() As System.Windows.Forms.TreeNode = tv.CheckedNodes
        ' When nothing is checked the dialog stays open.
        If nds Is Nothing Then Exit Sub
        m_sFldIds = ""
        m_sFldNames = ""
        Dim nd As System.Windows.Forms.TreeNode
        For Each nd In nds
            ' Only field nodes are collected; checked table nodes are skipped here.
            If Mid(nd.Name, 1, 1) = "F" Then
                AppItemToList(Mid(nd.Name, 2), m_sFldIds, ",", False)
                ' The name is qualified by the parent table, e.g. table Orders with field Qty
                ' gives Orders.Qty.
                AppItemToList(nd.Parent.Text & "." & nd.Text, m_sFldNames, ",", False)
            End If
        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub FrmDgn_SelFlds_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim rtt As ESRtTable
        Dim rtts As ESRtTables = New ESRtTables
        Dim fldCnt As Integer
        Dim RttCnt As Integer
        Dim bCheck As Boolean
        Dim clr As System.Drawing.Color

        On Error GoTo EchHandle

        If m_sCaption <> "" Then Me.Text = m_sCaption
        rtts = SimpleQry.GetRtts(m_sRtId)
        RttCnt = rtts.Count
        If RttCnt = 0 Then
            EchoMsg(ResourceControl.LoadResString("R32602"))
            chkAll.Enabled = False
            cmdOk.Enabled = False
            Exit Sub
        End If
        chkAll.Visible = m_bMultiSel
        tv.MultiSelect = m_bMultiSel
        tv.LeafOnly = Not m_bMultiSel
        For iLooper As Integer = 0 To RttCnt - 1
            ' In numeric-detail mode the first table, at index 0, is left out and only the later
            ' tables are listed.
            If m_bDetailNumOnly And iLooper = 0 Then Continue For
            rtt = rtts(iLooper)
            tv.AddNode("T" & rtt.Id, rtt.Name, "", "", True, False, False, False, clr)
            fldCnt = rtt.Fields.Count
            For i As Integer = 0 To fldCnt - 1
                Dim fld As ESRtField = rtt.Fields(i)
                ' In that mode non-numeric fields are also skipped, so a table may appear with no
                ' field children.
                If m_bDetailNumOnly And fld.BaseType <> CESEnum_BaseType.BT_Num Then Continue For
                ' Fields already in the incoming id list start checked; for example, ids "3,7"
                ' pre-tick the fields with ids 3 and 7.
                bCheck = ItemExists(fld.Id, m_sFldIds, ",")
                tv.AddNode("F" & fld.Id, fld.Name, "T" & rtt.Id, "", "", False, False, bCheck, clr)
                fld = Nothing
            Next
        Next
        ' With no preselection OK starts disabled until a check change enables it.
        If m_sFldIds = "" Then
            cmdOk.Enabled = False
        End If

EndOfProc:
        On Error Resume Next
        rtt = Nothing
        rtts = Nothing
        Exit Sub

EchHandle:
        ' Any failure while loading is reported and both selection controls are disabled, leaving
        ' only Cancel usable.
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        chkAll.Enabled = False
        cmdOk.Enabled = False
        Resume EndOfProc

    End Sub
    Private Sub tv_NodeCheckChanged(ByVal node As System.Windows.Forms.TreeNode) Handles tv.NodeCheckChanged
        ' Checking or unchecking a table node applies the same state to all its fields.
        If node.GetNodeCount(False) > 0 Then
            tv.CheckedAllChildNodes(node, node.Checked)
        End If
        Dim selnodes() As System.Windows.Forms.TreeNode = tv.CheckedNodes
        ' OK is enabled as long as at least one node, table or field, is checked.
        cmdOk.Enabled = Not (selnodes Is Nothing OrElse selnodes.Length <= 0)
    End Sub
End Class
End Namespace
