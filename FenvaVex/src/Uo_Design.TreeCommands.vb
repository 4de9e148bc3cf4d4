' Handles the context-menu and toolbar commands of the design view's tree (tv) and grid (grd).
' Most commands branch on m_oState.NodType to pick a routine for the node kind: template classes
' (1, 2), standard classes (5–9), view classes (17), data sources and tables (18, 19), or BO
' classes (25–27). Each routine changes stored data through CMControl or a repository, then
' updates the tree or the current grid row to match, often through RefreshNode_, which reselects
' and expands a node. The routines share m_oState (NodType, ItemKey, NodKey), the grid's current
' row and the tree's current node, so those must point at the item being acted on before a command
' runs. Errors are reported through ErrorControl, some routines using On Error GoTo and others
' Try/Catch.
Namespace FenvaVex

    Partial Public Class Uo_Design
        Inherits Uo_BaseControl

#Region "模板快捷方式菜单功能"

        ''' <summary>
        ''' GetProp fills idText and itemName for the selected item, and empty id text is passed to
        ''' CMControl.RegTable as 0. The current row's columns 4, 3 and 6 are also passed in. On
        ''' success, the tableId and tableCode values held after the call go back to columns 1 and
        ''' 6, and column 5 gets the resource text R60032, so the row shows as registered.
        ''' </summary>
        Private Sub RegSingleTable()
            Dim tableId As Integer = 0
            Dim tableCode, idText As String
            Dim itemName As String = ""
            tableCode = ""
            idText = ""
            GetProp(idText, itemName, 1)
            If idText = "" Then
                tableId = 0
            Else
                ' Text that is not numeric makes CInt throw, and this method has no error handler
                ' of its own.
                tableId = CInt(idText)
            End If
            tableCode = grd.Text(grd.CurrentRowIndex, 6)
            If CMControl.RegTable(m_oState.Db, m_oState.DbmsType, m_oState.DsName, itemName, grd.Text(grd.CurrentRowIndex, 4), grd.Text(grd.CurrentRowIndex, 3), tableCode, tableId) Then
                grd.Text(grd.CurrentRowIndex, 1) = CStr(tableId)
                grd.Text(grd.CurrentRowIndex, 6) = tableCode
                grd.Text(grd.CurrentRowIndex, 5) = ResourceControl.LoadResString("R60032", "是")
                ' RowColChanged is called with the current cell so the rest of the view picks up
                ' the changed row.
                RowColChanged(grd.CurrentCell.RowIndex, grd.CurrentCell.ColumnIndex, True, 0)
            End If
        End Sub

        Private Sub mPopUnreg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopUnreg.Click
            UnReg()
        End Sub

        ''' <summary>
        ''' NodType 18 goes to the data-source path and 19 to the table path. Any other node type
        ''' does nothing.
        ''' </summary>
        Private Sub UnReg()
            Select Case m_oState.NodType
                Case 18
                    UnRegDSG()
                Case 19
                    UnRegTable()
            End Select
        End Sub

        ''' <summary>
        ''' An id of 0 from GetProp stops here, before any confirmation prompt.
        ''' </summary>
        Private Sub UnRegDSG()
            Dim dsId As Integer = 0
            Dim dsName As String = ""
            GetProp(dsId, dsName, 1)
            If dsId = 0 Then
                Exit Sub
            End If
            UnregisterDS(dsId, dsName)
        End Sub

        ''' <summary>
        ''' Asks for confirmation with message 50183, which names the item, and answering No returns
        ''' before anything is deleted. tPopUnreg_Click also calls this, passing the id and name
        ''' directly.
        ''' </summary>
        Private Sub UnregisterDS(ByVal dsId As Integer, ByVal dsName As String)
            On Error GoTo ErrorHandler
            Dim repo As ESDataSourceRepo
            Dim node As TreeNode
            Dim parentKey As String
            ' EchoMsg returns the user's DialogResult, and only No aborts.
            If ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(50183), dsName), ErrorControl.QuestionStyle(), ResourceControl.LoadResString(14)).Equals(DialogResult.No) Then
                Exit Sub
            End If
            repo = New ESDataSourceRepo
            repo.Connect(ModUIPubDef.g_newConnState, "", "")
            ' A failed delete is turned into an error, so control jumps to ErrorHandler and the
            ' success message 50174 is skipped.
            If Not repo.Delete(dsId) Then
                Err.Raise(repo.ErrNumber, , repo.ErrDescription)
            End If
            ' The tree node is looked up with type 19 and the id. If it is not in the tree, the
            ' deletion still stands and only the tree update is skipped.
            node = tv.GetNode(TvNodeKey.NodeKey(19, dsId))
            If node IsNot Nothing Then
                ' The parent's key is read before removal so that the parent can be reselected and
                ' expanded once the node is gone.
                parentKey = node.Parent.Name
                tv.Remove(node.Name)
                RefreshNode_(parentKey)
            End If
            ErrorControl.EchoMsg(ResourceControl.LoadResString(50174), ResourceControl.LoadResString(14))
CleanUp:
            node = Nothing
            repo = Nothing
            Exit Sub
ErrorHandler:
            ErrorControl.EchoError(Err.Number, Err.Description, Me.Parent.Text, True, 0)
            ' Resume CleanUp clears the error state and releases the node and repository
            ' references on both the success and the error paths.
            Resume CleanUp
        End Sub

        ''' <summary>
        ''' Follows the same prompt, delete and error pattern as UnregisterDS, but has no guard for
        ''' an id of 0.
        ''' </summary>
        Private Sub UnRegTable()
            On Error GoTo ErrorHandler
            Dim tableId As Integer = 0
            Dim repo As ESDBTableRepo
            Dim tableName As String = ""
            GetProp(tableId, tableName, 1)
            If ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(50183), tableName), ErrorControl.QuestionStyle(), ResourceControl.LoadResString(14)).Equals(DialogResult.No) Then
                Exit Sub
            End If
            repo = New ESDBTableRepo
            repo.Connect(ModUIPubDef.g_newConnState, "", "")
            If Not repo.Delete(tableId) Then
                Err.Raise(repo.ErrNumber, , repo.ErrDescription)
            End If
            ' Blanks columns 5 and 6, the registered flag and table code that RegSingleTable
            ' writes, so the current row reads as unregistered.
            grd.Text(grd.CurrentRowIndex, 5) = ""
            grd.Text(grd.CurrentRowIndex, 6) = ""
            RowColChanged(grd.CurrentCell.RowIndex, grd.CurrentCell.ColumnIndex, True, 0)
CleanUp:
            repo = Nothing
            Exit Sub
ErrorHandler:
            ErrorControl.EchoError(Err.Number, Err.Description, Me.Parent.Text, True, 0)
            Resume CleanUp
        End Sub

        Private Sub mPopIndex_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopIndex.Click
            ManageIndex()
        End Sub

        ''' <summary>
        ''' An id of 0 from GetProp means there is no table to act on, so CMControl.ManageIndex is
        ''' not called.
        ''' </summary>
        Private Sub ManageIndex()
            Dim tableId As Integer = 0
            Dim tableName As String = ""
            GetProp(tableId, tableName, 1)
            If tableId = 0 Then
                Exit Sub
            End If
            CMControl.ManageIndex(tableId, tableName)
        End Sub

        ''' <summary>
        ''' Uses the same id-0 guard as ManageIndex before starting the table backup.
        ''' </summary>
        Private Sub mPopTableBak_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopTableBak.Click
            Dim tableId As Integer = 0
            Dim tableName As String = ""
            GetProp(tableId, tableName, 1)
            If tableId = 0 Then
                Exit Sub
            End If
            CMControl.TableBak(tableId)
        End Sub

        Private Sub tPopUnreg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tPopUnreg.Click
            ' Uses the tree's ItemKey and the current node's text instead of GetProp. An empty
            ' ItemKey makes CInt throw.
            UnregisterDS(CInt(m_oState.ItemKey), tv.CurrentNode().Text)
        End Sub

        Private Sub tPopNewClass_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tPopNewClass.Click
            NewClass()
        End Sub

        ''' <summary>
        ''' The parent id comes from ItemKey, and an empty key becomes 0. classId stays 0, so each
        ''' editor takes its add-new path. EditStdClass takes (superId, classId) while EditClass
        ''' takes (classId, superId), so the argument order differs on purpose. Unknown node types
        ''' throw.
        ''' </summary>
        Private Sub NewClass()
            Dim classId As Integer = 0
            Dim superId As Integer = CInt(IIf(m_oState.ItemKey = "", 0, m_oState.ItemKey))
            Select Case m_oState.NodType
                Case 5, 6, 7, 8, 9
                    EditStdClass(superId, classId)
                Case 1, 2
                    EditClass(classId, superId)
                Case 17
                    EditViewClass(superId, 0)
                Case 25, 26, 27
                    NewCadWriterClass(superId)
                Case Else
                    Throw New Exception("unknown type" & CStr(m_oState.NodType))
            End Select
        End Sub

        ''' <summary>
        ''' Dispatches reordering by node kind using the same type groups as NewClass. Unknown types
        ''' throw.
        ''' </summary>
        Private Sub tPopSort_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tPopSort.Click
            Select Case m_oState.NodType
                Case 1, 2
                    OrderClass()
                Case 5, 6, 7, 8, 9
                    OrderStdClass()
                Case 17
                    OrderViewClass()
                Case 25, 26, 27
                    OrderBOClass()
                Case Else
                    Throw New Exception("unknown type" & CStr(m_oState.NodType))
            End Select
        End Sub

        ''' <summary>
        ''' Unlike the other Order routines, the template tree is cleared and rebuilt under
        ''' NodeKey(1) whatever CMControl.OrderClass returns.
        ''' </summary>
        Private Sub OrderClass()
            CMControl.OrderClass(CInt(IIf(m_oState.ItemKey = "", 0, m_oState.ItemKey)))
            RemoveTmp()
            AddTmp_Class()
        End Sub

        ''' <summary>
        ''' The standard-class subtree is rebuilt only when OrderStdClass reports True. An empty
        ''' ItemKey makes CInt throw here.
        ''' </summary>
        Private Sub OrderStdClass()
            Dim stdType As CESEnum_StdType = NodeTypeToStdType(m_oState.NodType)
            If CMControl.OrderStdClass(CInt(m_oState.ItemKey), stdType) Then
                RemoveStd()
                AddStd_Class(stdType)
            End If
        End Sub

        ''' <summary>
        ''' An empty ItemKey means top level and becomes 0. The view subtree is rebuilt only when
        ''' ordering succeeded.
        ''' </summary>
        Private Sub OrderViewClass()
            Dim superId As Integer
            If m_oState.ItemKey = "" Then
                superId = 0
            Else
                superId = CInt(m_oState.ItemKey)
            End If
            If CMControl.OrderViewClass(superId) Then
                RemoveView()
                AddView_Class()
            End If
        End Sub

        ''' <summary>
        ''' The class id is split out of NodKey, not read from ItemKey. The class is loaded, and
        ''' node types 25, 26 and 27 are mapped to class types 1, 2 and 3 for the order form. On OK,
        ''' all children under NodeKey(NodType, 0) are removed and rebuilt by AddCaxWriterClass.
        ''' </summary>
        Private Sub OrderBOClass()
            Dim boClass As cBOClass
            Dim repo As New ESCaxWriterClassRepo
            repo.Connect(ModUIPubDef.g_newConnState, "", "")
            Dim frm As frmDgn_BOClassOrder
            Dim classType, classId, nodeType As Integer
            TvNodeKey.SplitNodeKey(m_oState.NodKey, nodeType, classId)
            boClass = repo.GetOne(classId)
            If m_oState.NodType = 25 Then
                classType = 1
            ElseIf m_oState.NodType = 26 Then
                classType = 2
            ElseIf m_oState.NodType = 27 Then
                classType = 3
            End If
            frm = New frmDgn_BOClassOrder
            If frm.ShowAndReturn(boClass, repo, classType) = DialogResult.OK Then
                tv.RemoveChild(TvNodeKey.NodeKey(m_oState.NodType, 0))
                AddCaxWriterClass(CType(classType, ESClassType), CType(m_oState.NodType, CESEnum_DesignTvType))
            End If
        End Sub

        ''' <summary>
        ''' Template classes hang under the key NodeKey(1). The other subtrees use different root
        ''' keys, shown below.
        ''' </summary>
        Private Sub RemoveTmp()
            tv.RemoveChild(TvNodeKey.NodeKey(1))
        End Sub

        ''' <summary>
        ''' Standard classes of each type hang under NodeKey(type, 0), so this clears only the
        ''' subtree of the current type.
        ''' </summary>
        Private Sub RemoveStd()
            tv.RemoveChild(TvNodeKey.NodeKey(m_oState.NodType, 0))
        End Sub

        ''' <summary>
        ''' View classes hang under NodeKey(17) with no id part.
        ''' </summary>
        Private Sub RemoveView()
            tv.RemoveChild(TvNodeKey.NodeKey(17))
        End Sub

        Private Sub tPopProp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tPopProp.Click
            ShowTreeProp()
        End Sub

        ''' <summary>
        ''' Opens the editor for an existing item, always passing its id from ItemKey so the editors
        ''' take their update path. Types 18 and 19 both open EditFDataBase. Type 1, the template
        ''' root, is not listed and throws.
        ''' </summary>
        Private Sub ShowTreeProp()
            Select Case m_oState.NodType
                Case 2
                    EditClass()
                Case 18
                    ShowDataBase()
                Case 19
                    EditFDataBase(CInt(m_oState.ItemKey))
                Case 5, 6, 7, 8, 9
                    EditStdClass(0, CInt(m_oState.ItemKey))
                Case 17
                    EditViewClass(0, CInt(m_oState.ItemKey))
                Case 25, 26, 27
                    EditCadWriterClass(CInt(m_oState.ItemKey))
                Case Else
                    Throw New Exception("unknown type" & CStr(m_oState.NodType))
            End Select
        End Sub

        Private Sub ShowDataBase()
            EditFDataBase(CInt(m_oState.ItemKey))
        End Sub

        ''' <summary>
        ''' Edits the class on the current node, with the parent id starting at 0. The overload
        ''' below uses whatever classId, superId and className CMControl.EditClass leaves behind.
        ''' </summary>
        Private Sub EditClass()
            Dim classId As Integer
            Dim superId As Integer = 0
            classId = CInt(m_oState.ItemKey)
            EditClass(classId, superId)
        End Sub

        ''' <summary>
        ''' oldId keeps the id as it was before editing, and 0 means a new class. For a new class,
        ''' the refresh target is built from the parent id: for example, superId 0 gives NodeKey(1,
        ''' "") (the root) and superId 7 gives NodeKey(2, "7"). For an existing class, the old
        ''' parent's key is captured before Class_UpdTree can move or replace the node, and that old
        ''' parent is refreshed afterwards.
        ''' </summary>
        Private Sub EditClass(ByVal classId As Integer, ByVal superId As Integer)
            Dim oldId As Integer
            Dim className As String = ""
            Dim superKey As String = ""
            oldId = classId
            If CMControl.EditClass(classId, superId, className) Then
                If oldId = 0 Then
                    Class_AddToTree(classId, className, superId)
                    superKey = CStr(IIf(superId = 0, "", superId.ToString()))
                    RefreshNode_(TvNodeKey.NodeKey(1 + CInt(IIf(superKey = "", 0, 1)), superKey))
                Else
                    Dim parentKey As String
                    parentKey = tv.GetNode(TvNodeKey.NodeKey(2, oldId)).Parent.Name
                    superKey = CStr(IIf(superId = 0, "", superId.ToString()))
                    ' In this branch oldId is nonzero, so the IIf always yields oldId as text.
                    Class_UpdTree(CStr(IIf(oldId = 0, "", oldId)), CStr(classId), className, superKey)
                    RefreshNode_(parentKey)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Both ids are optional, and classId 0 means create. A new class is refreshed through its
        ''' parent key, NodeKey(type, superId). An existing class is renamed or moved by
        ''' StdClass_UpdTree and then refreshed through its own key.
        ''' </summary>
        Private Sub EditStdClass(Optional ByVal superId As Integer = 0, Optional ByVal classId As Integer = 0)
            Dim oldId As Integer = classId
            Dim stdType As CESEnum_StdType
            Dim className As String = ""
            stdType = NodeTypeToStdType(m_oState.NodType)
            If CMControl.EditStdClass(classId, superId, stdType, className) Then
                If oldId = 0 Then
                    StdClass_AddToTree(classId, className, superId, stdType)
                    RefreshNode_(TvNodeKey.NodeKey(m_oState.NodType, superId))
                Else
                    Dim nodeKey As String = TvNodeKey.NodeKey(m_oState.NodType, oldId)
                    StdClass_UpdTree(CStr(oldId), className, superId, m_oState.NodType)
                    RefreshNode_(nodeKey)
                End If
            End If
        End Sub

        ''' <summary>
        ''' newSuperId and newClassId are copies handed to CMControl.EditViewClass. This keeps the
        ''' original classId available to tell create (0) from edit after the call. A new class
        ''' refreshes its parent: superId 0 gives NodeKey(17) and superId 4 gives NodeKey(17, 4).
        ''' </summary>
        Private Sub EditViewClass(Optional ByVal superId As Integer = 0, Optional ByVal classId As Integer = 0)
            Dim newClassId As Integer
            Dim newSuperId As Integer = superId
            newClassId = classId
            Dim nodeKey As String
            Dim className As String = ""
            nodeKey = ""
            If CMControl.EditViewClass(newSuperId, newClassId, className) Then
                If classId = 0 Then
                    ViewClass_AddToTree(newClassId, className, newSuperId)
                    If newSuperId = 0 Then
                        nodeKey = TvNodeKey.NodeKey(17)
                    Else
                        nodeKey = TvNodeKey.NodeKey(17, newSuperId)
                    End If
                    RefreshNode_(nodeKey)
                Else
                    ViewClass_UpdTree(CStr(newClassId), className, newSuperId)
                    RefreshNode_(TvNodeKey.NodeKey(m_oState.NodType, newClassId))
                End If
            End If
        End Sub

        ''' <summary>
        ''' Node types 25, 26 and 27 select the CaxWriter, CaxReader and CaxCommon class types. The
        ''' factories build an empty class and its matching repository, and the form saves through
        ''' that repository. On OK, the new node is keyed by the ClassId the form left on boClass
        ''' and placed under NodeKey(type, SuperId) with icon 22. A SuperId of 0 gives the same root
        ''' key that RemoveStd and OrderBOClass use.
        ''' </summary>
        Private Sub NewCadWriterClass(ByVal superId As Integer)
            Dim frm As frmDgn_cBOClass
            Dim classType As ESClassType
            If m_oState.NodType = 25 Then
                classType = ESClassType.CaxWriter
            ElseIf m_oState.NodType = 26 Then
                classType = ESClassType.CaxReader
            ElseIf m_oState.NodType = 27 Then
                classType = ESClassType.CaxCommon
            End If
            Dim boClass As cBOClass = cBOClassFactory.Create(classType)
            boClass.SuperId = superId
            Dim repo As IcBOClassRepo = cBOClassRepoFacotry.Create(classType, ModUIPubDef.g_newConnState)
            frm = New frmDgn_cBOClass
            If frm.ShowAndReturn(boClass, repo) = DialogResult.OK Then
                Dim parentKey, iconKey As String
                Dim nodeKey As String = TvNodeKey.NodeKey(m_oState.NodType, boClass.ClassId)
                parentKey = TvNodeKey.NodeKey(m_oState.NodType, boClass.SuperId)
                iconKey = DesignKey.NodeIcon(22)
                tv.AddNode(nodeKey, boClass.ClassName, parentKey, iconKey, "", False, False, False)
            End If
        End Sub

        ''' <summary>
        ''' The class type is chosen from the node type in the same way as NewCadWriterClass, and
        ''' the class is loaded by id through the matching repository. The tree changes only when
        ''' the form returns OK.
        ''' </summary>
        Private Sub EditCadWriterClass(ByVal classId As Integer)
            Dim frm As New frmDgn_cBOClass
            Dim classType As ESClassType
            If m_oState.NodType = 25 Then
                classType = ESClassType.CaxWriter
            ElseIf m_oState.NodType = 26 Then
                classType = ESClassType.CaxReader
            ElseIf m_oState.NodType = 27 Then
                classType = ESClassType.CaxCommon
            End If
            Dim boClass As cBOClass
            Dim repo As IcBOClassRepo = cBOClassRepoFacotry.Create(classType, ModUIPubDef.g_newConnState)
            boClass = repo.GetOne(classId)
            If frm.ShowAndReturn(boClass, repo) = DialogResult.OK Then
                BOClass_UpdTree(boClass)
            End If
        End Sub

        ''' <summary>
        ''' Renames the node, and moves it when the saved SuperId points at a different parent. The
        ''' existing TreeNode object is re-added, so the whole subtree moves with it.
        ''' </summary>
        Private Sub BOClass_UpdTree(ByVal boClass As cBOClass)
            Dim node As TreeNode
            Dim parentKey As String
            Dim nodeKey As String = TvNodeKey.NodeKey(m_oState.NodType, boClass.ClassId)
            parentKey = TvNodeKey.NodeKey(m_oState.NodType, boClass.SuperId)
            node = tv.GetNode(nodeKey)
            node.Text = boClass.ClassName
            If node.Parent.Name <> parentKey Then
                tv.Remove(nodeKey)
                tv.AddNode(node, parentKey, False, False)
            End If
        End Sub

        Private Sub RefreshNode_()
            RefreshNode_("")
        End Sub

        ''' <summary>
        ''' An empty key means the tree's current node. Setting SelectedNode to Nothing first makes
        ''' the next assignment a real change even when the node is already selected, so selection
        ''' handling runs again. A key that is not found does nothing.
        ''' </summary>
        Private Sub RefreshNode_(ByVal key As String)
            Dim node As TreeNode
            If key.Length = 0 Then
                node = tv.CurrentNode()
            Else
                node = tv.GetNode(key)
            End If
            If node IsNot Nothing Then
                tv.SelectedNode = Nothing
                tv.SelectedNode = node
                node.Expand()
            End If
        End Sub

        ''' <summary>
        ''' Has three cases. If the id changed, the old node is removed and a new one added. If the
        ''' id is the same but no node exists, a node is added. Otherwise the node is renamed and
        ''' moved only if its parent is wrong. The expected parent key is NodeKey(1, "") for an
        ''' empty parent id and NodeKey(2, id) otherwise.
        ''' </summary>
        Private Sub Class_UpdTree(ByVal oldId As String, ByVal newId As String, ByVal newName As String, ByVal newSuperId As String)
            Dim node As TreeNode
            Dim nodeKey As String = TvNodeKey.NodeKey(2, oldId)
            node = tv.GetNode(nodeKey)
            If oldId <> newId Then
                tv.Remove(nodeKey)
                Class_AddToTree(CInt(newId), newName, CInt(newSuperId))
            ElseIf node Is Nothing Then
                Class_AddToTree(CInt(oldId), newName, CInt(newSuperId))
            Else
                node.Text = newName
                If node.Parent.Name <> TvNodeKey.NodeKey(1 + CInt(IIf(newSuperId = "", 0, 1)), newSuperId) Then
                    tv.Remove(nodeKey)
                    tv.AddNode(node, TvNodeKey.NodeKey(1 + CInt(IIf(newSuperId = "", 0, 1)), newSuperId), False, False)
                End If
            End If
        End Sub

        ''' <summary>
        ''' The parent key uses the same type as the node, and a parent id of 0 gives the type's
        ''' root, NodeKey(type, 0). The node is moved only when its current parent's name differs.
        ''' </summary>
        Private Sub StdClass_UpdTree(ByVal id As String, ByVal newName As String, ByVal newSuperId As Integer, ByVal tvType As CESEnum_DesignTvType)
            Dim node As TreeNode
            Dim nodeKey As String = TvNodeKey.NodeKey(tvType, id)
            Dim parentKey As String = TvNodeKey.NodeKey(tvType, newSuperId)
            node = tv.GetNode(nodeKey)
            node.Text = newName
            If node.Parent.Name <> parentKey Then
                tv.Remove(nodeKey)
                tv.AddNode(node, parentKey, False, False)
            End If
        End Sub

        ''' <summary>
        ''' A parent id of 0 maps to the view root NodeKey(17) rather than NodeKey(17, 0), matching
        ''' EditViewClass.
        ''' </summary>
        Private Sub ViewClass_UpdTree(ByVal id As String, ByVal newName As String, ByVal newSuperId As Integer)
            Dim node As TreeNode
            Dim nodeKey As String = TvNodeKey.NodeKey(17, id)
            Dim parentKey As String
            If newSuperId = 0 Then
                parentKey = TvNodeKey.NodeKey(17)
            Else
                parentKey = TvNodeKey.NodeKey(17, newSuperId)
            End If
            node = tv.GetNode(nodeKey)
            node.Text = newName
            If node.Parent.Name <> parentKey Then
                tv.Remove(nodeKey)
                tv.AddNode(node, parentKey, False, False)
            End If
        End Sub

        ''' <summary>
        ''' The tree menu and the grid menu both route to NewItem.
        ''' </summary>
        Private Sub tPopNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tPopNew.Click
            NewItem()
        End Sub

        Private Sub mPopNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopNew.Click
            NewItem()
        End Sub

        Private Sub tPopBackup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tPopBackup.Click
            BackupDB()
        End Sub

        Private Sub tPopRestore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tPopRestore.Click
            RestoreDB()
        End Sub

        Private Sub BackupDB()
            CMControl.BackupDB()
        End Sub

        Private Sub RestoreDB()
            CMControl.RestoreDB()
        End Sub

        Private Sub tPopDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tPopDel.Click
            DeleteTreeItem()
        End Sub

        ''' <summary>
        ''' Dispatches deletion by node kind. Type 1, the template root, and any unlisted type
        ''' throw.
        ''' </summary>
        Private Sub DeleteTreeItem()
            Select Case m_oState.NodType
                Case 2
                    DeleteTmpClass()
                Case 5, 6, 7, 8, 9
                    DeleteStdClass()
                Case 17
                    DeleteViewClass()
                Case 25, 26, 27
                    DeletecBOClass()
                Case Else
                    Throw New Exception("unknown type" & CStr(m_oState.NodType))
            End Select
        End Sub

        ''' <summary>
        ''' The node is fetched before the prompt because its text fills the confirmation message.
        ''' The default message warns that templates under the category will have their category
        ''' cleared.
        ''' </summary>
        Private Sub DeleteTmpClass()
            Dim node As TreeNode
            Dim repo As New ESTmpClassRepo
            On Error GoTo ErrorHandler
            node = tv.GetNode(TvNodeKey.NodeKey(2, m_oState.ItemKey))
            Dim parentKey As String
            If ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R50145", "分类@下如果存在模板，模板的分类将被全部置空，确定要删除吗？"), node.Text), ErrorControl.QuestionStyle(), ResourceControl.LoadResString("14")).Equals(DialogResult.No) Then
                Exit Sub
            End If
            repo.Connect(ModUIPubDef.g_newConnState, "", "")
            ' A failed DeleteItem raises an error into ErrorHandler, so the tree keeps the node.
            If Not repo.DeleteItem(CInt(m_oState.ItemKey)) Then
                Err.Raise(repo.ErrNumber, , repo.ErrDescription)
            End If
            If node IsNot Nothing Then
                parentKey = node.Parent.Name
                tv.Remove(node.Name)
                RefreshNode_(parentKey)
            End If
CleanUp:
            node = Nothing
            repo = Nothing
            Exit Sub
ErrorHandler:
            ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
            Resume CleanUp
        End Sub

        ''' <summary>
        ''' Deletes without a confirmation prompt. Err.Raise inside the Try surfaces as an exception
        ''' that the Catch shows. On success, the current node is removed and its parent refreshed.
        ''' </summary>
        Private Sub DeleteStdClass()
            Try
                Dim repo As New ESStdClassRepo
                repo.Connect(ModUIPubDef.g_newConnState, "", "")
                If Not repo.DeleteItem(CInt(m_oState.ItemKey)) Then
                    Err.Raise(repo.ErrNumber, , repo.ErrDescription)
                End If
                Dim parentKey As String = tv.CurrentNode().Parent.Name
                tv.Remove(tv.CurrentNode().Name)
                RefreshNode_(parentKey)
            Catch ex As Exception
                ErrorControl.EchoError(ex, -1, "", 0)
            End Try
        End Sub

        ''' <summary>
        ''' Follows the same flow as DeleteStdClass, but raises a plain exception carrying only the
        ''' repository's error description.
        ''' </summary>
        Private Sub DeleteViewClass()
            Try
                Dim repo As New ESViewClassRepo
                repo.Connect(ModUIPubDef.g_newConnState, "", "")
                If Not repo.DeleteItem(CInt(m_oState.ItemKey)) Then
                    Throw New Exception(repo.ErrDescription)
                End If
                Dim parentKey As String = tv.CurrentNode().Parent.Name
                tv.Remove(tv.CurrentNode().Name)
                RefreshNode_(parentKey)
            Catch ex As Exception
                ErrorControl.EchoError(ex, -1, "", 0)
            End Try
        End Sub

        ''' <summary>
        ''' Asks for confirmation with R50211 first. A failed delete is shown and returns before the
        ''' tree is touched.
        ''' </summary>
        Private Sub DeletecBOClass()
            If ErrorControl.EchoMsg(ResourceControl.LoadResString("R50211"), ErrorControl.QuestionStyle(), ResourceControl.LoadResString(14)).Equals(DialogResult.No) Then
                Exit Sub
            End If
            Dim repo As IcBOClassRepo = cBOClassRepoFacotry.Create(ESClassType.CaxWriter, ModUIPubDef.g_newConnState)
            If Not repo.Delete(CInt(m_oState.ItemKey)) Then
                ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, Me.Parent.Text, True, 0)
                Exit Sub
            End If
            Dim parentKey As String = tv.CurrentNode().Parent.Name
            tv.Remove(tv.CurrentNode().Name)
            RefreshNode_(parentKey)
        End Sub

        Private Sub tbRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbRefresh.Click
            RefreshForm()
        End Sub

        ''' <summary>
        ''' Keeps the current node's key, or an empty string when there is none, and passes it to
        ''' InitTree. On Error Resume Next means any failure while reading the node still leads to
        ''' the rebuild.
        ''' </summary>
        Private Sub RefreshForm()
            Dim nodeKey As String = ""
            On Error Resume Next
            If tv.CurrentNode() IsNot Nothing Then
                nodeKey = tv.CurrentNode().Name
            End If
            InitTree(nodeKey)
        End Sub

        Private Sub mPopClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopClose.Click
            CloseTmp()
        End Sub

        ''' <summary>
        ''' Needs a current grid row. The template name in column 3 fills the prompt, and any answer
        ''' other than No continues. A template id of "0" in column 11 stops after the prompt with
        ''' nothing changed.
        ''' </summary>
        Private Sub CloseTmp()
            Dim repo As New cTmpRepo
            On Error GoTo ErrorHandler
            If grd.CurrentRow Is Nothing Then
                Exit Sub
            End If
            Dim tmpId, tmpName As String
            If Not ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R60095", "确定关闭模板 @ ?"), grd.Text(grd.CurrentRowIndex, 3)), ErrorControl.QuestionStyle(), ResourceControl.LoadResString("R14", "提示")).Equals(DialogResult.No) Then
                tmpId = grd.Text(grd.CurrentRowIndex, 11)
                tmpName = grd.Text(grd.CurrentRowIndex, 3)
                If tmpId = "0" Then
                    Exit Sub
                End If
                ' The template is added to the recent list before check-in. SaveInReccent handles
                ' its own errors, so a failure there does not stop the check-in.
                SaveInReccent(tmpId, tmpName)
                repo.Connect(ModUIPubDef.g_newConnState, "", "")
                If Not repo.CheckIn(tmpId) Then
                    Err.Raise(repo.ErrNumber, , repo.ErrDescription)
                End If
                ' After a successful check-in, column 10 is cleared and column 12 is set to "0".
                ' RowColChanged then runs for column 10 so the row reflects the closed template.
                grd.Text(grd.CurrentRowIndex, 10) = ""
                grd.Text(grd.CurrentRowIndex, 12) = "0"
                RowColChanged(grd.CurrentRowIndex, 10, True, 0)
            End If
CleanUp:
            repo = Nothing
            Exit Sub
ErrorHandler:
            ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
            Resume CleanUp
        End Sub

        ''' <summary>
        ''' Records the template in two recent lists, each capped at 10 entries: the stored list for
        ''' the logged-in user through g_oEMnew, and the in-memory list on goUser. Global state is
        ''' then refreshed through CMControl. Errors are shown here and not passed on to the caller.
        ''' </summary>
        Private Sub SaveInReccent(ByVal rtId As String, ByVal rtName As String)
            On Error GoTo ErrorHandler
            ModUIPubDef.g_oEMnew.SaveURecent(ModUIPubDef.g_newConnState.loginInfo.userId, Enum_URecType.Template, rtId, 10)
            ModUIPubDef.goUser.AddRecentTmp(Enum_URecType.Template, rtId, rtName, 10)
            CMControl.UpdateGlobalVariable()
CleanUp:
            Exit Sub
ErrorHandler:
            ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
            Resume CleanUp
        End Sub

        Private Sub mPopTable_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopTable.Click, tsmTable.Click
            ' A value of 1 in column 9 of the current row opens ShowTables, and any other number
            ' opens ShowTablesWord. Non-numeric text makes CDbl throw.
            If CDbl(grd.Text(grd.CurrentRowIndex, 9)) = 1 Then
                ShowTables()
            Else
                ShowTablesWord()
            End If
        End Sub

        ''' <summary>
        ''' Four menu entries share this one handler.
        ''' </summary>
        Private Sub mPopRule_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopRule.Click, mPopRule1.Click, tsmRule.Click, tsmRule1.Click
            ShowRules()
        End Sub

        Private Sub mPopWorkFlow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopWorkFlow.Click, tsmWorkFlow.Click
            ShowWorkFlow()
        End Sub

        ''' <summary>
        ''' Types 0–2 use the template SaveAs, and types 5–9 pass their own node type to StdSaveAs.
        ''' Type 3 reads the standard type from the grid column whose index is m_oState.StdType and
        ''' converts it to a node type. Other types do nothing.
        ''' </summary>
        Private Sub mPopSaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopSaveAs.Click
            Select Case m_oState.NodType
                Case 0, 1, 2
                    SaveAs()
                Case 5, 6, 7, 8, 9
                    StdSaveAs(m_oState.NodType)
                Case 3
                    Dim nodeType As CESEnum_DesignTvType = StdTypeToNodeType(CInt(grd.Text(grd.CurrentRowIndex, m_oState.StdType)))
                    StdSaveAs(nodeType)
            End Select
        End Sub

#End Region

    End Class
End Namespace
