' Checks a list of templates for abnormal data and, when any is found, shows a modal dialog to
' repair or delete it. ShowAndReturn first runs HasErrData, which loads each template's table
' definitions and fills three dictionaries keyed by template id; the dialog only opens when at
' least one template was flagged. On load, the tree lists only the flagged templates under their
' class folders, and selecting a template node binds its tables into tabbed grids. The repair and
' delete buttons pass every flagged template to DBHelper.RepairRepCase, then close with OK.
Imports ESSRV
Imports ESBP
Imports System.Data.SqlClient
Imports ESCal


Namespace FenvaVex
Public Class frmAdm_RepairData
    Private m_oRtIds As List(Of String)
    ''' <summary>
    ''' Table definitions for every checked template, not just the flagged ones, so ShowGrid and
    ''' RepairRepCase can look any flagged id up here.
    ''' </summary>
    Private m_hRtts As Dictionary(Of String, EsRtTables) = New Dictionary(Of String, EsRtTables)
    ''' <summary>
    ''' Flagged template id mapped to the non-empty rcId reported by the check; its keys drive the
    ''' tree, the repair loop and the empty tests.
    ''' </summary>
    Private m_hRcIds As Dictionary(Of String, String) = New Dictionary(Of String, String)
    ''' <summary>
    ''' Always has the same keys as m_hRcIds, because both are added together in HasErrData.
    ''' </summary>
    Private m_hHasWf As Dictionary(Of String, Boolean) = New Dictionary(Of String, Boolean)
    Private m_oESRtTableRepo As ESRtTableRepo

#Region "函数定义区 ───────────────────────────────────"

    Public Function ShowAndReturn(rtIds As List(Of String)) As DialogResult
        Try
            m_oRtIds = rtIds

            m_oESRtTableRepo = New ESRtTableRepo
            m_oESRtTableRepo.Connect(g_newConnState, "", "")

            ' HasErrData returns False both when nothing is abnormal and when the check fails, so
            ' either case returns OK without opening the dialog.
            If Not HasErrData() Then
                Return Windows.Forms.DialogResult.OK
            End If

            ShowDialog()
            Return DialogResult
        Catch ex As Exception
            ErrorControl.EchoMsg(ex.Message)

        End Try
    End Function

#End Region

#Region "事件定义区 ─────────────────────────────────────"

    Private Sub frmAdm_RepairData_Load(sender As Object, e As EventArgs) Handles Me.Load
        InitTree()
    End Sub

    Private Sub InitTree()
        Dim bHasNOClass As Boolean
        Dim nodeFirst As TreeNode
        Dim nodeCurrent As TreeNode
        Dim tmpRepo As cTmpRepo

        tv.Clear()

        tmpRepo = New cTmpRepo
        tmpRepo.Connect(g_newConnState, "", "")

        Dim tmps As cTmps = tmpRepo.GetAll("", 0, "", True)
        If tmps Is Nothing Then
            ErrorControl.EchoError(tmpRepo.ErrNumber, tmpRepo.ErrDescription, "", True, 0)
            Return
        End If
        If tmps.Count = 0 Then
            Return
        End If

        Dim classFullName As String
        Dim path As String
        Dim parentId As String
        Dim tmp As cTmp

        ' First pass builds class folders for flagged templates only; template nodes are added in
        ' the second pass so their parent folders already exist.
        For Each key As String In m_hRcIds.Keys
            tmp = tmps.Item(key)
            classFullName = tmp.ClassFullName

            If tmp.Path = "" Then
                path = ""

            Else
                ' Drops the first and last character of the stored path, e.g. ".12.34." becomes
                ' "12.34", leaving dot-separated class ids for AddClassToTree.
                path = Mid(tmp.Path, 2, Len(tmp.Path) - 2)
            End If

            tmp = Nothing

            If Len(classFullName) = 0 Then
                bHasNOClass = True

            Else
                AddClassToTree(classFullName, path)
            End If
        Next

        If bHasNOClass Then
            ' Holds flagged templates that have no class, under the fixed key "O_".
            tv.AddNode("O_", ResourceControl.LoadResString("48254"), "", "folder", "", False, False, False, -1)
        End If

        nodeCurrent = Nothing
        nodeFirst = Nothing

        parentId = ""

        For Each key As String In m_hRcIds.Keys
            Dim tmpCase = tmps.Item(key)
            classFullName = tmpCase.ClassFullName

            If tmpCase.Path = "" Then
                parentId = "O_"

            Else
                ' Class folders are keyed "C" plus class id, matching the keys AddClassToTree
                ' creates.
                parentId = "C" & tmpCase.ClassId
            End If

            ' Template nodes are keyed "R" plus the template id; tv_AfterSelect relies on this
            ' prefix.
            nodeCurrent = tv.AddNode("R" & tmpCase.RtId, tmpCase.Name, parentId, "tmp", "", False, False, False, -1)

            If nodeFirst Is Nothing Then
                nodeFirst = nodeCurrent
            End If

            tmpCase = Nothing
        Next

        ' nodeFirst is set because the dialog only opens when m_hRcIds has entries; selecting it
        ' fires AfterSelect, so the first template's data is shown on load.
        nodeFirst.Expand()
        tv.SelectedNode = nodeFirst
    End Sub

	Private Sub AddClassToTree(classFullName As String, path As String)
		Dim aryCsLId() As String
		Dim aryClassIds() As String
		Dim index As Integer
		Dim parentId As String
		Dim nodeCur As TreeNode

		' Class names and class ids are paired by position: for "A,B" with path "3.7", node C3 "A"
		' is added at the root and C7 "B" under C3. The path needs at least as many segments as
		' there are names.
		aryClassIds = Split(classFullName, ",")
		aryCsLId = Split(path, ".")


		parentId = ""
        Dim clsId As String
		For index = 0 To UBound(aryClassIds)
            clsId = "C" & aryCsLId(index)
            nodeCur = tv.GetNode(clsId)
			' Existing folders are reused, so templates sharing ancestor classes share one branch.
			If nodeCur Is Nothing Then
                tv.AddNode(clsId, aryClassIds(index), parentId, "folder", "", False, False, False, -1)
			End If
            parentId = clsId
		Next
	End Sub

    Private Sub tv_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tv.AfterSelect
        Dim id As String = tv.CurrentNode.Name
        ' Folder nodes ("C…" and "O_") are ignored; only template nodes load data.
        If id.StartsWith("R") Then
            ShowGrid(id.Substring(1))
        End If
    End Sub

    Private Sub ShowGrid(rtId As String)
        Dim rt As ESRtTables = m_hRtts(rtId)

        Dim rcId As String = ""
        If m_hRcIds.ContainsKey(rtId) Then
            rcId = m_hRcIds(rtId)
        End If

        Dim rc As CLDBCommon.IDBAccessor = Nothing ' GetRtData hands over the accessor that holds the rows

        ' GetRtData fills rc with one recordset per table of rt, in the same order as the loop
        ' below uses them.
        If Not m_oESRtTableRepo.GetRtData(rc, rtId, rt, False, rcId) Then
            ErrorControl.EchoError(-1, m_oESRtTableRepo.ErrDescription)
            Return
        End If

        Dim cntTabs As Integer = rt.Count
        ' Tabs are resized to the table count; existing tabs keep their page control, which is
        ' reused instead of created again.
        uoDetailTables.TabCount = cntTabs

        Dim index As Integer = 0
        For Each rtt As ESRtTable In rt
            uoDetailTables.TabCaption(index) = IIf(String.IsNullOrEmpty(rtt.Alias), rtt.Name, rtt.Alias)
            Dim tabCurrent As TabPage = uoDetailTables.tab.TabPages(index)
            Dim uoPageData As Uo_PageData
            If Not tabCurrent.HasChildren Then
                uoPageData = uoDetailTables.ShowUo(tabCurrent)
            Else
                uoPageData = tabCurrent.Controls(0)
            End If
            uoPageData.pnlPage.Visible = False
            Dim dg As Ocx11.MyGrid = CType(tabCurrent.Controls(0), Uo_PageData).dataGrid
            dg.ClearCols()
            ' The index-th recordset belongs to the index-th table, so index must advance once per
            ' table.
            Dim dtData As DataTable = TransData.TransRs(rc.rsListItem(index))
            dg.SetDataSource(dtData)
            index += 1

        Next
    End Sub


    ''' <summary>
    ''' 检查所有的workflow模板是否有异常数据，记录异常模板Id和流程类别Id
    ''' </summary>
    ''' <returns>有异常数据返回True，无异常或检查出错返回False</returns>
    ''' <remarks></remarks>
    Private Function HasErrData()
        Try

            CesControl.ShowWaiting(ResourceControl.LoadResString("R61264", "正在检测数据, 请稍后..."))

            Dim rtRepo As cWorkflowRepo = New cWorkflowRepo
            rtRepo.Connect(g_newConnState)

            Dim filter As CESType_FilterRtTable = New CESType_FilterRtTable
            ' A template id repeated in the list makes Dictionary.Add throw, which ends the whole
            ' check with False.
            For Each rtId As String In m_oRtIds
                filter.CreatedOnly = True
                filter.RtId = rtId

                Dim rtt As ESRtTables = m_oESRtTableRepo.GetAll(filter)
                If rtt Is Nothing Then
                    Throw New Exception(m_oESRtTableRepo.ErrDescription)
                End If

                m_hRtts.Add(rtId, rtt)
                Dim rcId As String = ""
                DBHelper.CheckTmpMissingData(g_newConnState, rtt, rcId)
                ' A non-empty rcId after the check marks the template as having abnormal data;
                ' only then is it recorded, together with whether it has a workflow.
                If Not String.IsNullOrEmpty(rcId) Then
                    m_hRcIds.Add(rtId, rcId)
                    m_hHasWf.Add(rtId, rtRepo.HasWorkflow(rtId))
                End If
            Next

            CesControl.EndWaiting()
            If m_hRcIds.Count = 0 Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R61219", "模板数据正常，无需修复"))
                Return False
            End If
            Return True
            
        Catch ex As Exception
            CesControl.EndWaiting()
            ErrorControl.EchoError(-1, ex.Message)
            Return False
        End Try

    End Function

    Private Sub btnRepair_Click(sender As Object, e As EventArgs) Handles btnRepair.Click
        RepairRepCase(False)
    End Sub

    Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
        RepairRepCase(True)
    End Sub

    Private Sub RepairRepCase(doDel As Boolean)
        Dim tmpStr As String

        Try
            ' Nothing is flagged, so there is nothing to confirm or process.
            If m_hRcIds.Count = 0 Then
                Return
            End If
            Dim ans As System.Windows.Forms.DialogResult
            If doDel Then
                tmpStr = ResourceControl.LoadResString("R61270", "确定要删除异常数据吗？")
            Else
                tmpStr = ResourceControl.LoadResString("R61271", "确定要修复异常数据吗？")
            End If
            ' The default button is No, so pressing Enter cancels the action.
            ans = ErrorControl.EchoMsg(tmpStr, MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2)
            If Not ans.Equals(DialogResult.Yes) Then
                Return
            End If

            CesControl.ShowWaiting(ResourceControl.LoadResString("50293", "正在执行, 请稍后..."), 0, True, 3000)

            For Each rtId As String In m_hRcIds.Keys
                ' Every flagged template is processed with the same delete flag; its workflow flag
                ' from HasErrData is passed along.
                DBHelper.RepairRepCase(g_newConnState, rtId, m_hRtts(rtId), m_hRcIds(rtId), doDel, m_hHasWf(rtId))

            Next

            CesControl.EndWaiting()

            If doDel Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R61217", "错误数据删除完成"))

            Else
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R61218", "修复完成"))
            End If

            ' Setting OK before closing is what ShowAndReturn returns to its caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()


        Catch ex As Exception
            ' On failure the dialog stays open with DialogResult unchanged, so the user can retry
            ' or cancel.
            CesControl.EndWaiting()
            ErrorControl.EchoMsg(ex.Message)

        End Try
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Closing a modal form without setting DialogResult yields Cancel for ShowAndReturn.
        Me.Close()
    End Sub

#End Region


End Class
End Namespace
