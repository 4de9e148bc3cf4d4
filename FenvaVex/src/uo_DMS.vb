' Builds the document-management panel: a tree of repositories and folders on the left, the chosen
' folder's documents on the right, and a toolbar that acts on them. LoadTree walks the folder
' hierarchy recursively from parent 0, keying each node "F" plus its folder id and tagging it with
' its DmFolder. Selecting a node passes the folder id to the document view and enables repository
' properties only for top-level folders. Toolbar actions read the document view's selection and
' refresh the view, or reload the whole tree after repository properties change.
Imports ESDm
Namespace FenvaVex
''' <summary>
''' The document management (DMS) tab of the main window: the repositories and their folders in a
''' tree, the selected folder's documents beside it, and a toolbar for the documents (columns,
''' type, batch rename, download) and the repository's properties.
''' </summary>
Public Class uo_DMS
    Inherits Uo_BaseControl

    ''' <summary>
    ''' Key of the root node, which carries no DmFolder in its Tag.
    ''' </summary>
    Private Const cstRootKey As String = "DmRoot"
    Friend WithEvents tv As New Ocx11.MyTree With {.Dock = DockStyle.Fill, .HideSelection = False}
    Friend WithEvents uoDmsData As New uo_DmsData With {.Dock = DockStyle.Fill}
    Friend WithEvents tb As New ToolStrip
    Friend WithEvents tbSetCol As New ToolStripButton(LoadResString("R57760", "设置列"))
    Friend WithEvents tbChgType As New ToolStripButton(LoadResString("R57761", "更改类型"))
    Friend WithEvents tbRename As New ToolStripButton(LoadResString("R57762", "批量重命名"))
    Friend WithEvents tbDownLoad As New ToolStripButton(LoadResString("R57763", "下载"))
    Friend WithEvents tbProp As New ToolStripButton(LoadResString("R57764", "文档库属性"))
    Friend WithEvents tbWorkDir As New ToolStripButton(LoadResString("R57705", "工作目录"))

    Public Overrides Sub Init()
        Dim split As New SplitContainer With {.Dock = DockStyle.Fill, .FixedPanel = FixedPanel.Panel1}
        split.Panel1.Controls.Add(tv)
        split.Panel2.Controls.Add(uoDmsData)
        tb.Items.AddRange({tbSetCol, tbChgType, tbRename, tbDownLoad, tbProp, tbWorkDir})
        Controls.Add(split)
        split.SplitterDistance = 220
        ' Added after the split so docking gives the toolbar its strip first and the split fills
        ' the space that remains.
        Controls.Add(tb)
        LoadTree()
    End Sub

    ''' <summary>The root, the repositories under it and each repository's folders.</summary>
    Private Sub LoadTree()
        tv.Clear()
        tv.AddNode(cstRootKey, LoadResString("R57700", "文档中心"), "", DMKey.NodeIcon(DMTypeEnum.EnumDmRoot), True)
        ' Parent id 0 fetches the repositories themselves.
        AddFolders(0, cstRootKey)
        tv.GetNode(cstRootKey).Expand()
    End Sub

    Private Sub AddFolders(ByVal parentId As Integer, ByVal parentKey As String)
        ' Each call queries one parent's subfolders and recurses into each one, so the tree is
        ' read depth first with one query per folder.
        Dim oFolders As List(Of DmFolder) = New DmFolder(g_newConnState, "").GetSubFolders(parentId)
        If oFolders Is Nothing Then Exit Sub
        For Each f As DmFolder In oFolders
            ' Folders directly under parent 0 get the repository icon and deeper ones get the
            ' common folder icon; the DmFolder is kept in Tag for CurrentFolder.
            tv.AddNode("F" & f.folderId, f.folderName, parentKey, DMKey.NodeIcon(IIf(parentId = 0, DMTypeEnum.EnumDmRepository, DMTypeEnum.EnumCommonFolder))).Tag = f
            AddFolders(f.folderId, "F" & f.folderId)
        Next
    End Sub

    Private Function CurrentFolder() As DmFolder
        If tv.SelectedNode Is Nothing Then Return Nothing
        ' Returns Nothing for the root, whose Tag is not a DmFolder.
        Return TryCast(tv.SelectedNode.Tag, DmFolder)
    End Function

    Private Sub tv_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tv.AfterSelect
        Dim f As DmFolder = CurrentFolder()
        ' The root, or no selection, passes folder id 0.
        uoDmsData.FolderId = IIf(f Is Nothing, 0, f?.folderId)
        ' Properties apply to repositories only, which are folders whose parent id is 0.
        tbProp.Enabled = f IsNot Nothing AndAlso f.parentFolderId = 0
    End Sub

    Private Sub tbSetCol_Click(sender As Object, e As EventArgs) Handles tbSetCol.Click
        SetCol(uoDmsData)
    End Sub

    Private Sub tbChgType_Click(sender As Object, e As EventArgs) Handles tbChgType.Click
        If uoDmsData.grd.CurrentRowIndex < 0 Then Exit Sub
        Dim caxType As CESEnum_CaxDocType
        Dim f As New frmDm_DmDocChgType
        ' Column 1 of the current row holds the document id, the same column that SelectedDocs(1,
        ' ...) reads; the view refreshes only on OK.
        If f.ShowAndReturn(CInt(uoDmsData.grd.Text(uoDmsData.grd.CurrentRowIndex, 1)), caxType) = DialogResult.OK Then uoDmsData.RefreshData(False)
    End Sub

    Private Sub tbRename_Click(sender As Object, e As EventArgs) Handles tbRename.Click
        Dim ids As String = uoDmsData.SelectedDocs(1, "|")
        If ids = "" Then Exit Sub
        Dim f As New frmDm_DmDocReNameBatch
        ' Ids, names and file names are all joined with "|" in the same row order, so the dialog
        ' can pair them by position.
        If f.ShowAndReturn(ids, uoDmsData.SelectedDocs(uoDmsData.ColOf("DocName"), "|"), uoDmsData.SelectedDocs(uoDmsData.ColOf("FileNameUser"), "|")) = DialogResult.OK Then
            uoDmsData.RefreshData(False)
        End If
    End Sub

    Private Sub tbDownLoad_Click(sender As Object, e As EventArgs) Handles tbDownLoad.Click
        Dim ids As String = uoDmsData.SelectedDocs(1, ",")
        If ids = "" Then Exit Sub
        Dim dlg As New FolderBrowserDialog
        ' Nothing is downloaded unless a target folder is chosen.
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim sNotExt As String = ""
        Dim f As New frmDm_DownLoad
        f.ShowAndReturn(dlg.SelectedPath, ids, sNotExt)
    End Sub

    Private Sub tbWorkDir_Click(sender As Object, e As EventArgs) Handles tbWorkDir.Click
        SetWorkDir()
    End Sub

    Private Sub tbProp_Click(sender As Object, e As EventArgs) Handles tbProp.Click
        Dim fd As DmFolder = CurrentFolder()
        ' Applies the same repository-only rule as the button's enabled state.
        If fd Is Nothing OrElse fd.parentFolderId <> 0 Then Exit Sub
        Dim sName As String = fd.folderName
        ' The whole tree is reloaded on OK so it reflects the saved properties.
        If DmControl.RepositoryProp(fd.folderId, sName) = DialogResult.OK Then LoadTree()
    End Sub
End Class
End Namespace
