' Handles the design control's grid and tree actions: moving templates, Word templates and query
' views to another class, remembering grid sort order per node, clearing a template's workflow,
' and listing view references and unreferenced data standards. For a class change, the rows picked
' in the grid go through GetProps into parallel id, name and type lists. UpdateClass then sends
' each item to the repository that matches its type and refreshes the grid afterwards. Sort state
' lives in m_GridSort: grd_Sorted writes it, SetGridDefaultSort reads it back, and the dictionary
' is saved when the control is disposed.
Option Strict Off
Option Explicit On

Namespace FenvaVex
Partial Public Class Uo_Design
    Inherits Uo_BaseControl
#Region "Control Members"
#End Region

    ''' <summary>
    ''' 获取所要处理的对象或者名称
    ''' </summary>
    ''' <param name="ids">ids</param>
    ''' <param name="names">names</param>
    ''' <param name="objTypes">objTypes</param>
    Private Sub GetProps(ByRef ids As List(Of String), ByRef names As List(Of String), Optional ByRef objTypes As List(Of CESEnum_objType) = Nothing)

        ' The output lists are cleared only after these checks pass, so an empty grid, a
        ' multi-select grid with nothing checked, or no current row returns early and leaves the
        ' caller's lists as they were.
        If grd.RowCount > 0 Then
            If grd.ChkMultiSelect AndAlso Me.grd.CheckedRowsCount = 0 Then
                Exit Sub
            End If

            If grd.CurrentRowIndex = -1 Then Exit Sub
            ' objTypes is optional, so a local list is created when the caller omits it; the loop
            ' below can then add to it without checking again.
            If objTypes Is Nothing Then
                objTypes = New List(Of CESEnum_objType)
            End If

            ids.Clear()
            names.Clear()
            objTypes.Clear()

            Dim toProcs As New List(Of Integer)
            Dim i As Integer
            Dim idx As Integer

            ' In checkbox multi-select mode every checked row is processed and the current row is
            ' ignored; otherwise only the current row is processed.
            If grd.ChkMultiSelect Then
                For i = 0 To grd.RowCount - 1
                    If grd.Checked(i) Then
                        toProcs.Add(i)
                    End If
                Next
            Else
                toProcs.Add(grd.CurrentRowIndex)
            End If

            For Each idx In toProcs

                Dim sId As String
                Dim sName As String
                Dim t As CESEnum_objType = Nothing

                sId = grd.Text(idx, m_oState.Id)
                sName = grd.Text(idx, m_oState.Name)
                ' Only template, query and group subdirectories resolve ids. In any other node the
                ' grid's Id column is used as it is and the type stays at the enum's default.
                If m_oState.NodType = NodeType.TmpSubDir Or m_oState.NodType = NodeType.QrySubDir _
                       Or m_oState.NodType = NodeType.GrpSubDir Then

                    ' Column 9 holds the object type as text. With Option Strict Off it converts
                    ' implicitly to the enum.
                    t = grd.Text(idx, 9)

                    If t = CESEnum_objType.EWorkFlow Then
                        'do nothing
                    Else
                        ' Non-workflow rows swap their id for the one returned by GetRtId. An
                        ' empty result raises the error stored on g_oEMnew, which stops the loop,
                        ' but the items already added stay in the lists.
                        sId = g_oEMnew.GetRtId(sId, t)
                        If sId = "" Then

                            Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
                        End If
                    End If
                End If

                ' The three lists are added in step, so the same index refers to the same row;
                ' UpdateClass depends on this.
                ids.Add(sId)
                names.Add(sName)
                objTypes.Add(t)

            Next

        End If

    End Sub


    ''' <summary>
    ''' 模板库/查询视图显示分类
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">e</param>
    ''' <remarks>模板库/查询视图显示分类</remarks>
    Private Sub mClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mClass.Click
        UpdateClass()
    End Sub

    ''' <summary>
    ''' 表单设计 修改模板、查询视图所属分类
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">e</param>
    ''' <remarks>表单设计 修改模板、查询视图所属分类</remarks>
    Private Sub mPopClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopClass.Click
        UpdateClass()
    End Sub


    ''' <summary>
    ''' 改变模板所属分类
    ''' </summary>
    Private Sub UpdateClass()
        Try
            Dim sel As String
            Dim selid As Integer
            Dim msg As String
            msg = ""
            sel = ""
            ' If the class selection dialog returns False, nothing is read from the grid and
            ' nothing changes.
            If SelectTmpClass(selid, sel, msg, True, False, "") = False Then Exit Sub

            Dim ids As New List(Of String)
            Dim sNames As New List(Of String)
            Dim objTypes As New List(Of CESEnum_objType)
            ' When GetProps exits early, the lists are empty and the loop does nothing.
            GetProps(ids, sNames, objTypes)

            Dim i As Integer
            ' Items are updated one at a time. An error raised for one item stops the loop, leaves
            ' the earlier updates in place, and skips the refresh.
            For i = 0 To ids.Count - 1
                UpdateClass(ids(i), sNames(i), selid, objTypes(i))
            Next

            RefreshGrid()

        Catch ex As Exception
            ' Errors raised by GetProps and by a failed repository save are both reported here.
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub


    ''' <summary>
    ''' 改变模板所属分类
    ''' </summary>
    Private Sub UpdateClass(ByVal id As String, ByVal name As String, ByVal classId As Integer, ByVal type As CESEnum_objType)
        ' A type not listed in this Select Case falls through, and that item is left unchanged.
        Select Case type
            Case CESEnum_objType.ETmpl
                Dim oRepo As New cTmpRepo
                ' Each item opens its own repository connection.
                oRepo.Connect(g_newConnState, "", "")

                ' Templates and Word templates are looked up by id, but queries further down are
                ' looked up by name, so the id is not used for them.
                Dim oTmp As cTmp = oRepo.GetOne(id, Global.CESEnum_KeyName.EId, False)

                If oTmp Is Nothing Then
                    ' When the lookup finds nothing, the repository error is shown and the method
                    ' returns without raising, so the outer loop moves on to the next item.
                    EchoError(oRepo)
                    Exit Sub
                End If

                oTmp.ClassId = classId
                ' A failed save raises an error. Unlike a failed lookup, this stops the batch in
                ' UpdateClass.
                If oRepo.UpdateProp(oTmp, False, False) = False Then

                    Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
                End If

            Case CESEnum_objType.EWord
                Dim oRepo As New ESTmpWordRepo
                oRepo.Connect(g_newConnState, "", "")

                Dim oTmp As ESTmpWord = oRepo.GetOne(id, Global.CESEnum_KeyName.EId, False, "", False, False)

                If oTmp Is Nothing Then
                    EchoError(oRepo)
                    Exit Sub
                End If

                oTmp.ClassId = classId
                If oRepo.Save(oTmp, "", Nothing) = False Then
                    Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
                End If

            Case CESEnum_objType.EQry
                Dim oRepo As New ESQryRepo
                oRepo.Connect(g_newConnState, "", "")

                Dim oTmp As cESQry = oRepo.GetOne(name, True, 0, False)
                If oTmp Is Nothing Then
                    EchoError(oRepo)
                    Exit Sub
                End If

                oTmp.ClassId = classId
                If oRepo.Save(oTmp) = False Then

                    Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
                End If
        End Select
    End Sub

    Private Sub grd_RowStateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowStateChangedEventArgs) Handles grd.RowStateChanged
        ' Only in checkbox multi-select mode, and only when the changed row is now selected, is
        ' its index passed to MultiRowColChanged.
        If grd.ChkMultiSelect AndAlso e.Row.Selected Then
            MultiRowColChanged(e.Row.Index)

        End If

    End Sub


    ''' <summary>
    ''' 设置缺省的排序
    ''' </summary>
    Private Sub SetGridDefaultSort()
        Try
            ' The key joins the parent form name, the control name, the node type's numeric value
            ' and, for query subdirectories, the item key, separated by dots. For example, form F,
            ' control D, node value N and item K give "F.D.N.K".
            If m_oState.NodType = NodeType.TmpSubDir OrElse m_oState.NodType = NodeType.QrySubDir OrElse m_oState.NodType = NodeType.GrpSubDir Then
                Dim str As String = CStr(m_oState.NodType)
                If m_oState.NodType = NodeType.QrySubDir Then
                    str = str + "." + m_oState.ItemKey
                End If
                ' This key must be built exactly as grd_Sorted builds it, or the saved sort will
                ' not be found.
                str = Me.ParentForm.Name + "." + Me.Name + "." + str
                If m_GridSort.ContainsKey(str) Then
                    ' A sort is applied only when one was recorded for this key. Any exception
                    ' while applying it is swallowed and the grid keeps its current order.
                    grd.Sort(m_GridSort.Item(str).Key, m_GridSort.Item(str).Value)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' 记录排序信息
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">e</param>
    Private Sub grd_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Sorted
        ' Sorting is recorded only for the three subdirectory node types that SetGridDefaultSort
        ' restores.
        If m_oState.NodType = NodeType.TmpSubDir OrElse m_oState.NodType = NodeType.QrySubDir OrElse m_oState.NodType = NodeType.GrpSubDir Then
            Dim str As String = CStr(m_oState.NodType)
            If m_oState.NodType = NodeType.QrySubDir Then
                str = str + "." + m_oState.ItemKey
            End If
            str = Me.ParentForm.Name + "." + Me.Name + "." + str
            If m_GridSort.ContainsKey(str) Then
                ' Only the latest column name and direction are kept for each key.
                m_GridSort.Item(str) = New KeyValuePair(Of String, SortOrder)(grd.SortedColumn.Name, grd.SortOrder)
            Else
                m_GridSort.Add(str, New KeyValuePair(Of String, SortOrder)(grd.SortedColumn.Name, grd.SortOrder))
            End If
        End If
    End Sub

    Private Sub uo_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' The sort dictionary is written to settings only when the control is disposed, so sorts
        ' made during a session are held in memory until then.
        SettingXmlHelper.SaveGridSort(m_GridSort)
    End Sub

    ''' <summary>
    ''' 是否有工作流
    ''' </summary>
    ''' <param name="rowIndex">行号</param>
    Private Function HasWorkFlow(ByVal rowIndex As Integer) As Boolean
        ' Only template rows are checked, reading the type from column 9; every other type returns
        ' False.
        If grd.Text(rowIndex, 9) = CESEnum_objType.ETmpl Then
            ' The Id column is converted to an integer before the root id is resolved.
            Dim rootId As String = g_oEMnew.GetRtId(CInt(grd.Text(rowIndex, m_oState.Id)), CESEnum_objType.ETmpl)

            If rootId <> "" Then
                Dim repo As New cWorkflowRepo
                repo.Connect(g_newConnState, "", "")
                Dim wf As cWorkflow = repo.GetOne(rootId, True, False, False)
                ' The result is True only when a workflow is found and its PId is non-zero.
                If wf IsNot Nothing AndAlso wf.PId <> 0 Then
                    Return True
                End If
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' 删除工作流
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">e</param>
    Private Sub mPopDelWorkFlow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopDelWorkFlow.Click
        Try
            Dim sel As String = ""
            Dim selName As String = ""
            ' GetProp fills the selected id and name. An empty id means there is nothing to clear.
            GetProp(sel, selName, 1)
            If sel = "" Then Exit Sub

            Dim msg As String = ResourceControl.LoadResString(61208, "确定要清除模板@的工作流么?")
            ' The template name is passed in to fill the confirmation message. Only a No answer
            ' cancels.
            If EchoMsg(ErrorControl.GetErrMsg(msg, selName), QuestionStyle(), ResourceControl.LoadResString(14)).Equals(DialogResult.No) Then Exit Sub

            Dim repo As New cWorkflowRepo
            repo.Connect(g_newConnState, "", "")

            ' If the delete fails, the error is shown and the method returns without refreshing
            ' the grid.
            If repo.Delete(sel) = False Then
                EchoError(repo.ErrNumber, repo.ErrDescription, "", True, 0)
                Exit Sub
            End If
            RefreshGrid()
            EchoMsg(ResourceControl.LoadResString("R52469", "清理完毕"), MessageBoxButtons.OK)

        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' 查看
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">e</param>
    Private Sub tPopRefers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopRefers.Click
        ' The report is built only when the current tree node is the view directory node.
        If tv.CurrentNode.Name = NodeKey(NodeType.ViewDirectory) Then
            Dim oRecs As CLDBCommon.IESRecordset = g_oEMnew.getRefInfo2()

            Dim dt As DataTable = New DataTable
            dt.Columns.Add(New DataColumn(ResourceControl.LoadResString("R35987"), GetType(System.String)))
            dt.Columns.Add(ResourceControl.LoadResString("R35988"), GetType(System.String))
            dt.Columns.Add(ResourceControl.LoadResString("R35989"), GetType(System.String))
            dt.Columns.Add(ResourceControl.LoadResString("R60047", "创建者"), GetType(System.String))
            dt.Columns.Add(ResourceControl.LoadResString("R21666", "名称"), GetType(System.String))
            Dim i As Integer
            ' The loop runs rowCount times and moves the cursor forward after each row, so it
            ' reads the recordset from its current position.
            For i = 0 To oRecs.rowCount - 1
                Dim dr As DataRow = dt.NewRow

                dr(0) = oRecs.fieldsText("refTypeName", "")
                dr(1) = oRecs.fieldsText("rtName", "")
                dr(2) = oRecs.fieldsText("objName", "")
                dr(3) = oRecs.fieldsText("UserName", "")
                dr(4) = oRecs.fieldsText("DtName", Nothing)
                dt.Rows.Add(dr)
                oRecs.MoveNext()
            Next

            ' The reference rows are shown in the shared search-grid form, the same form the
            ' unreferenced-standards report uses.
            Dim repFrmView = New frmPub_SearchGrid
            repFrmView.SetHeader(ResourceControl.LoadResString("R21322", "全部视图引用关系"))
            repFrmView.SetDataSource(dt)
            repFrmView.ShowAndReturn()

        End If
    End Sub

    ''' <summary>
    ''' 未引用 字段规范
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">e</param>
    ''' <remarks>未引用 字段规范</remarks>
    Private Sub tPopNoRefers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopNoRefers.Click
        Dim dt As DataTable
        Dim repo As ESFillStdRepo
        Dim stdList As ESFillStds
        Dim stdType As CESEnum_StdType

        '获取未有引用的字段规范
        repo = New ESFillStdRepo
        repo.Connect(g_newConnState, "", "")

        ' The node type is compared with object-type values to pick the standard type. If none
        ' match, stdType keeps its default value.
        If m_oState.NodType = CESEnum_objType.EAutoFill Then
            stdType = CESEnum_StdType.EAutoNum
        ElseIf m_oState.NodType = CESEnum_objType.EDropList Then
            stdType = CESEnum_StdType.EDropList
        ElseIf m_oState.NodType = CESEnum_objType.EListSelect Then
            stdType = CESEnum_StdType.EListSelect
        ElseIf m_oState.NodType = CESEnum_objType.ETree Then
            stdType = CESEnum_StdType.ETree
        ElseIf m_oState.NodType = CESEnum_objType.EXYValue Then
            stdType = CESEnum_StdType.EXYValue
        End If
        '显示未引用的信息
        stdList = repo.GetNoRefInfo(stdType)
        dt = New DataTable
        dt.Columns.Add(ResourceControl.LoadResString("R25686", "规范名称"))
        dt.Columns.Add(ResourceControl.LoadResString("R25687", "类别"))
        dt.Columns.Add(ResourceControl.LoadResString("R45604", "分类名称"))
        Dim strName As String = ""
        Dim i As Integer
        For i = 0 To stdList.Count - 1
            Dim dr As DataRow = dt.NewRow
            dr(0) = stdList(i).Name

            ' The category column shows a localized label for the standard's own type, which may
            ' differ from the type that was requested.
            If stdList(i).StdType = CESEnum_StdType.EAutoNum Then
                strName = ResourceControl.LoadResString("R60002", "自动编号")
            ElseIf stdList(i).StdType = CESEnum_StdType.EDropList Then
                strName = ResourceControl.LoadResString("R60003", "下拉列表")
            ElseIf stdList(i).StdType = CESEnum_StdType.EListSelect Then
                strName = ResourceControl.LoadResString("R60004", "列表选择")
            ElseIf stdList(i).StdType = CESEnum_StdType.ETree Then
                strName = ResourceControl.LoadResString("R60005", "树形选择")
            ElseIf stdList(i).StdType = CESEnum_StdType.EXYValue Then
                strName = ResourceControl.LoadResString("R60006", "二维码模型")
            End If
            dr(1) = strName
            dr(2) = stdList(i).ClassFullName
            dt.Rows.Add(dr)
        Next

        Dim repFrmAutoFill = New frmPub_SearchGrid
        repFrmAutoFill.SetHeader(ResourceControl.LoadResString("R61209", "数据规范未引用"))
        repFrmAutoFill.SetDataSource(dt)
        repFrmAutoFill.ShowAndReturn()
    End Sub

    ''' <summary>
    ''' 判断模板树节点下是否有修订信息存在
    ''' </summary>
    ''' <param name="rtId">模板ID</param>
    ''' <param name="userNames">用户名</param>
    ''' <returns>True 有检出信息 False 无检出信息</returns>
    Private Function TmpHasCheckoutRC(ByVal rtId As String, ByRef userNames As String) As Boolean
        Dim reo As New cRepCaseRepo
        reo.Connect(g_newConnState, "", "")

        ' The function name is assigned the result, and the repository fills userNames through
        ' ByRef.
        TmpHasCheckoutRC = reo.HasCheckoutRC(rtId, userNames)

        ' A repository error is reported and forces False, so False can mean either that there are
        ' no checkouts or that the lookup failed.
        If reo.ErrNumber <> 0 Then
            EchoError(reo.ErrNumber, reo.ErrDescription, "", True, 0)
            Return False
        End If
    End Function
End Class
End Namespace
