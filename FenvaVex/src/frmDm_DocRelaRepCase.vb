' Keeps the links between one record and the documents in the document store. The whole folder
' tree is loaded once by recursive queries, and choosing a folder passes its id to the document
' panel. 关联 relates the panel's checked documents and 取消关联 removes the current grid row's
' document; both go through the repository and then rebuild the lower grid from the database.
' CurrentDoc maps the grid's current row index straight into m_oDocs, so grid rows must stay in
' m_oDocs's order. Opening downloads to the work folder first, and a CAD open keeps a caller that
' ShowAndReturn hands back after the dialog closes.
Imports ESDm
Namespace FenvaVex
''' <summary>
''' The documents related to a record (ES_DmDocRela): the document store above (folders, and the
''' chosen folder's documents to check), the record's documents below. 关联 relates the checked
''' documents, 取消关联 takes the chosen one away, 打开 opens it: a drawing of a CAD program the
''' licence offers in that program (its caller goes back to the add-in's case), any other document
''' with the program the system keeps for its kind.
''' </summary>
Friend Class frmDm_DocRelaRepCase
    Inherits BaseDialogForm

    ''' <summary>
    ''' Each node's Tag holds the DmFolder it was built from, which tv_AfterSelect reads back.
    ''' </summary>
    Private WithEvents tv As New Ocx11.MyTree With {.Name = "tv", .HideSelection = False}
    Private uoDocs As New uo_DmsData With {.Name = "uoDocs"}
    Private grdRela As New DataGridView With {.Name = "grdRela", .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False,
        .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Private WithEvents cmdAdd As New Button With {.Name = "cmdAdd", .Text = "关联"}
    Private WithEvents cmdDel As New Button With {.Name = "cmdDel", .Text = "取消关联"}
    Private WithEvents cmdOpen As New Button With {.Name = "cmdOpen", .Text = "打开"}
    Private WithEvents cmdClose As New Button With {.Name = "cmdClose", .Text = "关闭"}
    ''' <summary>
    ''' m_sRcId is the record whose links are shown and changed; m_oDocs is replaced on every
    ''' RefreshRela; m_oCaller starts as the caller passed in and changes only after a successful
    ''' CAD open.
    ''' </summary>
    Private m_sRcId As String
    Private m_oDocs As DmDocs
    Private m_oCaller As Object

    Public Sub New()
        MyBase.New()
        Me.ClientSize = New Size(760, 520)
        tv.SetBounds(8, 8, 220, 250)
        uoDocs.SetBounds(236, 8, 516, 250)
        Dim lbl As New Label With {.Text = "相关文档", .AutoSize = True, .Location = New Point(8, 268)}
        grdRela.SetBounds(8, 288, 744, 186)
        grdRela.Columns.Add("docId", "")
        ' The hidden first column carries docId, so the five visible columns follow it in the
        ' order RefreshRela adds values.
        grdRela.Columns(0).Visible = False
        For Each c As String In {"文档名称", "文件名", "文档类型", "大小", "修改时间"}
            grdRela.Columns(grdRela.Columns.Add(c, c)).Width = 140
        Next
        Dim x As Integer = 8
        For Each b As Button In {cmdAdd, cmdDel, cmdOpen, cmdClose}
            b.SetBounds(x, 484, 80, 26)
            ' Buttons sit 90 apart, except after cmdOpen, where 412 pushes cmdClose to the right
            ' edge: x runs 8, 98, 188, then 600.
            x += If(b Is cmdOpen, 412, 90)
        Next
        Me.Controls.AddRange(New Control() {tv, uoDocs, lbl, grdRela, cmdAdd, cmdDel, cmdOpen, cmdClose})
        Me.CancelButton = cmdClose
    End Sub

    ''' <summary>Shows the documents of record rcId (named name); caller: the CAD caller of a drawing opened here, else unchanged.</summary>
    Public Overloads Function ShowAndReturn(ByVal rcId As String, ByVal name As String, ByRef caller As Object) As DialogResult
        m_sRcId = rcId
        ' Stored first so the caller comes back unchanged when no drawing is opened through CAD.
        m_oCaller = caller
        Me.Text = LoadResString("R32504", "相关文档") & " - " & name
        ' Parent id 0 asks for the top-level folders, and the empty key adds their nodes at the
        ' tree's root.
        AddFolders(0, "")
        tv.ExpandAll()
        RefreshRela()
        Dim res As DialogResult = Me.ShowDialog()
        caller = m_oCaller
        Return res
    End Function

    Private Sub AddFolders(ByVal parentId As Integer, ByVal parentKey As String)
        Dim oFolders As List(Of DmFolder) = New DmFolder(g_newConnState, "").GetSubFolders(parentId)
        If oFolders Is Nothing Then Exit Sub
        For Each f As DmFolder In oFolders
            ' A node key is "F" plus the folder id (folder 12 gives "F12"), and that same key is
            ' the parent key for its children; folders directly under id 0 get the repository
            ' icon, deeper ones the common folder icon.
            tv.AddNode("F" & f.folderId, f.folderName, parentKey, DMKey.NodeIcon(IIf(parentId = 0, DMTypeEnum.EnumDmRepository, DMTypeEnum.EnumCommonFolder))).Tag = f
            ' Depth-first recursion, one sub-folder query per folder.
            AddFolders(f.folderId, "F" & f.folderId)
        Next
    End Sub

    Private Sub RefreshRela()
        ' A fresh collection each time keeps m_oDocs and the rebuilt grid in the same order; after
        ' a failed query the grid is still rebuilt from whatever the collection holds.
        m_oDocs = New DmDocs(g_newConnState, "", False)
        If Not m_oDocs.GetDocsOfCase(m_sRcId) Then ErrorControl.EchoError(m_oDocs)
        grdRela.Rows.Clear()
        For i As Integer = 0 To m_oDocs.Count - 1
            Dim d As DmDoc = m_oDocs(i)
            grdRela.Rows.Add(d.docId, d.docName, d.filenameUser, DMConst.cstCaxDocType(d.caxDocType), d.fileSize, d.updTime)
        Next
    End Sub

    Private Function CurrentDoc() As DmDoc
        If grdRela.CurrentRow Is Nothing Then Return Nothing
        ' Grid row i is m_oDocs item i, because RefreshRela adds rows in collection order.
        Return m_oDocs(grdRela.CurrentRow.Index)
    End Function

    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tv.AfterSelect
        uoDocs.FolderId = CType(e.Node.Tag, DmFolder).folderId
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click
        ' The checked documents' ids, joined by commas, go to RelaCase as a single string; an
        ' empty string means nothing is checked.
        Dim ids As String = uoDocs.SelectedDocs(1, ",")
        If ids = "" Then
            ErrorControl.EchoMsg("请先选择要关联的文档")
            Exit Sub
        End If
        Dim repo As New ESDmDocRepo(g_newConnState)
        If Not repo.RelaCase(m_sRcId, ids) Then ErrorControl.EchoError(repo)
        ' Runs even after a failed relate, so the grid always shows what the database holds.
        RefreshRela()
    End Sub

    Private Sub cmdDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDel.Click
        Dim d As DmDoc = CurrentDoc()
        If d Is Nothing Then Exit Sub
        Dim repo As New ESDmDocRepo(g_newConnState)
        If Not repo.UnRelaCase(m_sRcId, d.docId) Then ErrorControl.EchoError(repo)
        RefreshRela()
    End Sub

    ''' <summary>Writes the document to the work folder and opens it there.</summary>
    Private Sub cmdOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOpen.Click
        Dim d As DmDoc = CurrentDoc()
        If d Is Nothing Then Exit Sub
        Dim dir As String = g_oDmsetting.GetWorkDir()
        ' Created ahead of the download in case the work folder does not exist yet.
        IO.Directory.CreateDirectory(dir)
        If Not d.DownLoad(dir, False, True) Then
            ErrorControl.EchoError(d)
            Exit Sub
        End If
        ' The path to open is the work folder plus the document's user file name.
        Dim file As String = IO.Path.Combine(dir, d.filenameUser)
        Try
            ' Type 0 never takes the CAD path; any other type must appear in the supported list as
            ' text, so type 3 matches only the entry "3".
            If d.caxDocType <> 0 AndAlso CMControlPubFunc.SupportedCADs().Contains(CStr(d.caxDocType)) Then
                Dim cax As New CAXCaller, errMsg As String = ""
                ' A failed CAD open becomes an exception, so the one Catch reports both CAD and
                ' shell failures.
                If Not cax.OpenFile(d.caxDocType, file, errMsg) Then Throw New Exception(errMsg)
                m_oCaller = cax
            Else
                ' Any other document opens with the program the system associates with its file
                ' type.
                Process.Start(file)
            End If
        Catch ex As Exception
            ErrorControl.EchoError(ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        ' Closing always returns OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
