Namespace FenvaVex
''' <summary>
''' The network file store (NFS) tab of the main window (a banner of builtInId 5): the store's folders
''' the user may list (ES_NFSFolderAcl) and their sub-folders in a tree, each keyed by its remote path
''' ("folder\sub"), the selected folder's files beside it; 打开 (or a double-click) downloads the file
''' into the work folder and opens it with the system's program. The store is reached as the add-in's
''' NFS calls reach it: the folder and the user's rights from NFSFolderRepo, the files through
''' ClESNfs.NFS_Cmd on the folder's server.
''' </summary>
Public Class Uo_NFS
    Inherits Uo_BaseControl

    Friend WithEvents tv As New Ocx11.MyTree With {.Dock = DockStyle.Fill, .HideSelection = False}
    Friend WithEvents grd As New Ocx11.MyGrid With {.Dock = DockStyle.Fill, .ReadOnly = True, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
    Friend WithEvents tb As New ToolStrip
    Friend WithEvents tbOpen As New ToolStripButton(LoadResString("R57704", "打开"))
    Private ReadOnly m_oCmd As New ClESNfs.NFS_Cmd

    Public Overrides Sub Init()
        Dim split As New SplitContainer With {.Dock = DockStyle.Fill, .FixedPanel = FixedPanel.Panel1}
        split.Panel1.Controls.Add(tv)
        split.Panel2.Controls.Add(grd)
        tb.Items.Add(tbOpen)
        Controls.Add(split)
        split.SplitterDistance = 220
        Controls.Add(tb)
        grd.AddCol(LoadResString(50130, "名称"), 300)
        m_oCmd.LogIn(g_newConnState.server, g_newConnState.port, g_newConnState.getProxyInfo(), "", "system", g_oEMnew.GetSysPwd())
        LoadTree()
    End Sub

    ''' <summary>The folders the user may list (NFS_listRemoteDir), each with its sub-folders.</summary>
    Private Sub LoadTree()
        tv.Clear()
        grd.RowCount = 0
        Dim repo As New NFSFolderRepo
        repo.Connect(g_newConnState, "", "")
        Dim xml As String = ""
        Try
            If Not repo.NFS_listRemoteDir(g_newConnState.loginInfo.userId, True, False, xml) Then Err.Raise(repo.ErrNumber, , repo.ErrDescription)
            For Each name As String In Names(xml, "folders/folder")
                Dim path As String = ""
                Dim f As cNFSFolder = RemoteDir(name, CESEnum_AclType.empty, path)
                tv.AddNode(name, name)
                AddDirs(name, f, path)
            Next
        Catch ex As Exception
            ErrorControl.EchoError(ex)
        End Try
    End Sub

    Private Sub AddDirs(ByVal spec As String, ByVal f As cNFSFolder, ByVal path As String)
        For Each name As String In Names(m_oCmd.Dir(f.IP, f.Port, f.WinUser, f.WinUserPwd, path), "directory_list/folder")
            tv.AddNode(spec & "\" & name, name, spec)
            AddDirs(spec & "\" & name, f, path & "\" & name)
        Next
    End Sub

    ''' <summary>The name attributes of the elements at xpath in xml (none for "").</summary>
    Private Shared Function Names(ByVal xml As String, ByVal xpath As String) As List(Of String)
        Dim l As New List(Of String)
        If xml = "" Then Return l
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(xml)
        For Each e As Xml.XmlElement In doc.SelectNodes(xpath)
            l.Add(e.GetAttribute("name"))
        Next
        Return l
    End Function

    ''' <summary>
    ''' The registered folder the remote path ("folder\sub\file") lies in, with the user's rights in Acl(0),
    ''' and path its place on the folder's server, as the add-in's NFS_GetRemoteDir_ finds them; the
    ''' error when the folder is not registered or the user lacks the right aclType.
    ''' </summary>
    Private Function RemoteDir(ByVal spec As String, ByVal aclType As CESEnum_AclType, ByRef path As String) As cNFSFolder
        Dim repo As New NFSFolderRepo
        repo.Connect(g_newConnState, "", "")
        Dim name As String = "", folderPath As String = ""
        If Not repo.CheckAcl(spec, g_newConnState.loginInfo.userId, aclType, name, folderPath) Then Err.Raise(repo.ErrNumber, , repo.ErrDescription)
        Dim f As New cNFSFolder
        repo.GetAcl(folderPath, 0, name, g_newConnState.loginInfo.userId, f)
        path = (f.Path & spec.Substring(name.Length)).TrimEnd("\"c)
        Return f
    End Function

    Private Sub tv_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tv.AfterSelect
        grd.RowCount = 0
        Try
            Dim path As String = ""
            Dim f As cNFSFolder = RemoteDir(e.Node.Name, CESEnum_AclType.empty, path)
            Dim files As List(Of String) = Names(m_oCmd.ListFile(f.IP, f.Port, f.WinUser, f.WinUserPwd, path), "directory_list/file")
            For i As Integer = 0 To files.Count - 1
                grd.SetRow(i, files(i))
            Next
        Catch ex As Exception
            ErrorControl.EchoError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads the current file into the work folder as the add-in's NFS_downloadFile does (with the
    ''' user's right to download) and opens it there with the system's program for its kind.
    ''' </summary>
    Private Sub OpenFile()
        If tv.SelectedNode Is Nothing OrElse grd.CurrentRowIndex < 0 Then Exit Sub
        Dim name As String = grd.Text(grd.CurrentRowIndex, 1), path As String = ""
        Try
            Dim f As cNFSFolder = RemoteDir(tv.SelectedNode.Name & "\" & name, CESEnum_AclType.DownFile, path)
            Dim dir As String = g_oDmsetting.GetWorkDir()
            If Not m_oCmd.Download(f.IP, f.Port, f.WinUser, f.WinUserPwd, path, dir, "", False, 0) Then Err.Raise(-1, , m_oCmd.ErrDesc)
            Dim file As String = IO.Path.Combine(dir, name)
            ' Under Mono on Linux a document opens only through the freedesktop opener: its shell-execute finds
            ' xdg-open but gives up without running it.
            If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", """" & file & """") Else Process.Start(file)
        Catch ex As Exception
            ErrorControl.EchoError(ex)
        End Try
    End Sub

    Private Sub tbOpen_Click(sender As Object, e As EventArgs) Handles tbOpen.Click
        OpenFile()
    End Sub

    Private Sub grd_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        If e.RowIndex >= 0 Then OpenFile()
    End Sub

    ''' <summary>
    ''' The folders are read again and the folder of remotePath ("folder\sub") selected, or the folder of the
    ''' file it names with the file's row (the add-in's NFS_OpenDisk, through Frm_CAXMain.ShowNFS).
    ''' </summary>
    Public Sub ShowPath(ByVal remotePath As String)
        LoadTree()
        Dim spec As String = remotePath.Replace("/"c, "\"c).TrimEnd("\"c), file As String = ""
        Dim node As TreeNode = tv.GetNode(spec)
        If node Is Nothing AndAlso spec.Contains("\") Then
            file = spec.Substring(spec.LastIndexOf("\") + 1)
            node = tv.GetNode(spec.Substring(0, spec.LastIndexOf("\")))
        End If
        If node Is Nothing Then Exit Sub
        tv.SelectedNode = node
        If file <> "" Then grd.SelectedRow(grd.FindRow(1, file))
    End Sub
End Class
End Namespace
