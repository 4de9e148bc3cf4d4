' A modal picker that lets the user choose one business object from a grid, filtered by a class
' tree. Load builds the tree from SimpleQry.GetTmpClasses and sets up the grid columns. It then
' fills the grid through ShowTmp, which reruns on every tree selection. ShowAndReturn must store
' the type and name filters before ShowDialog, because Load reads them. After the dialog closes,
' it hands the selected object id and name back through ByRef arguments.
Namespace FenvaVex
Public Class FrmPub_SelTmp

    Private m_sTmpId As String
    Private m_sTmpName As String
    Private m_iObjId As Integer
    Private m_sObjTypes As String
    Private m_sObjNames As String
    Private Sub InitNModule()
        Try
            Dim objs As New ESTmpClasss
            Dim obj As New ESTmpClass
            Dim nodes As TreeNode
            objs = SimpleQry.GetTmpClasses()
            '获取目录树
            Dim iCount As Integer
            iCount = objs.Count
            For i As Integer = 0 To iCount - 1 Step 1
                obj = objs.Item(i)
                ' Classes with SuperId 0 become root nodes; every other class is attached under
                ' the node keyed by its parent's ClassId string.
                If obj.SuperId = 0 Then
                    nodes = Me.tvTmp.AddNode(obj.ClassId.ToString, obj.ClassName, "", "folder")
                Else
                    Me.tvTmp.AddNode(obj.ClassId.ToString, obj.ClassName, obj.SuperId, "folder")
                End If
            Next

            ' The "all" node is inserted at index 0 and "other" at the end, so they sit before and
            ' after the class roots.
            Me.tvTmp.Nodes.Insert(0, "all", ResourceControl.LoadResString("R23007"), "folder")
            Me.tvTmp.Nodes.Insert(Me.tvTmp.Nodes.Count, "other", ResourceControl.LoadResString("R23008"), "folder")
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try
    End Sub
    Private Sub SetGridTmpCols()
        Me.grdTmp.MultiSelect = False
        Me.grdTmp.AddCol(ResourceControl.LoadResString("R23006"), 240, Ocx11.MyGrid.CESEnum_GridColEditStyle.CES_GridCellStatic)
        ' Two zero-width hidden columns carry RtId and ObjId for each row; btnOk_Click reads them
        ' back by cell index 1 and 2.
        Me.grdTmp.AddCol("", 0)
        Me.grdTmp.AddCol("", 0)
    End Sub
    Private Sub tvTmp_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvTmp.AfterSelect
        ShowTmp()
        ' The search control is reset after the grid has been refilled, so it works on the new
        ' rows.
        uo_Search.Reset()
    End Sub
    ''' <summary>
    ''' Returns True when path equals classText or contains className wrapped in dots. For example,
    ''' className "5" matches path ".3.5." but not ".15.".
    ''' </summary>
    Private Function InPath(ByVal className As String, ByVal path As String, ByVal classText As String) As Boolean
        Dim bflag As Boolean
        bflag = False
        If path = classText Or path = "." + className + "." Then
            bflag = True
        ElseIf InStr(1, path, "." + className + ".") > 0 Then
            bflag = True
        End If
        InPath = bflag
    End Function
    Private Sub ShowTmp(Optional ByVal className As String = "", Optional ByVal classText As String = "")
        Try
            Me.grdTmp.Rows.Clear()
            ' With no node selected, the grid is left empty.
            If Me.tvTmp.SelectedNode Is Nothing Then Exit Sub
            Dim objArray As cBOs
            ' When the caller passed no object types, the filter falls back to "1,6".
            objArray = SimpleQry.GetAllBOsForDesigner(New CESType_FilterObj With {.OpType = 1, .ObjTypes = CStr(IIf(String.IsNullOrEmpty(m_sObjTypes), "1,6", m_sObjTypes)), .ObjNames = m_sObjNames})

            Dim iCount As Integer
            iCount = objArray.Count
            If Me.tvTmp.SelectedNode.Name = "all" Then
                For i = 0 To iCount - 1
                    Me.grdTmp.RowCount += 1
                    Me.grdTmp.SetRow(Me.grdTmp.RowCount - 1, objArray.Item(i).Name, objArray.Item(i).RtId, objArray.Item(i).ObjId)
                Next
            ElseIf Me.tvTmp.SelectedNode.Name = "other" Then
                For i = 0 To iCount - 1
                    ' "other" lists only objects with an empty ClassPath, meaning objects that
                    ' belong to no class.
                    If objArray.Item(i).ClassPath = "" Then
                        Me.grdTmp.RowCount += 1
                        Me.grdTmp.SetRow(Me.grdTmp.RowCount - 1, objArray.Item(i).Name, objArray.Item(i).RtId, objArray.Item(i).ObjId)
                    End If
                Next
            Else
                For i = 0 To iCount - 1
                    ' Node names are ClassId strings, so a dot-delimited ClassPath such as ".3.5."
                    ' shows the object under both class 3 and class 5. The surrounding dots keep
                    ' "5" from matching "15".
                    If objArray.Item(i).ClassPath <> "" AndAlso InStr(objArray.Item(i).ClassPath, "." + tvTmp.SelectedNode.Name + ".") > 0 Then
                        Me.grdTmp.RowCount += 1
                        Me.grdTmp.SetRow(Me.grdTmp.RowCount - 1, objArray.Item(i).Name, objArray.Item(i).RtId, objArray.Item(i).ObjId)
                    End If
                Next
                Me.grdTmp.AutoResizeColumns()
            End If

        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try
    End Sub
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' With no row selected, OK does nothing and the dialog stays open.
        If Me.grdTmp.SelectedRows Is Nothing OrElse Me.grdTmp.SelectedRows.Count = 0 Then
        Else
            m_sTmpName = CStr(Me.grdTmp.SelectedRows(0).Cells(0).Value)
            m_sTmpId = CStr(Me.grdTmp.SelectedRows(0).Cells(1).Value)
            m_iObjId = CInt(Me.grdTmp.SelectedRows(0).Cells(2).Value)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FrmRun_SelTmp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        InitNModule()
        SetGridTmpCols()
        ShowTmp()
        ' The search control is bound only after the grid has its columns and first rows.
        uo_Search.Grid = grdTmp
        uo_Search.HideResult()
    End Sub

    Public Overloads Function ShowAndReturn(ByRef objId As Integer, ByRef tmpName As String, Optional ByVal objTypes As String = "", Optional ByVal objNames As String = "") As DialogResult
        m_sObjTypes = objTypes
        m_sObjNames = objNames
        Me.ShowDialog()
        ' On Cancel these fields keep whatever they held before, so callers should check the
        ' returned DialogResult before using objId or tmpName.
        objId = m_iObjId
        tmpName = m_sTmpName
        ShowAndReturn = Me.DialogResult
    End Function
End Class

End Namespace
