' A modal dialog that edits one network storage folder record together with the server it sits on.
' UpdateFolder passes the folder in, shows the form and hands the same object back. The Load
' handler copies the folder's fields into the controls, snapshots server name, IP, port, path and
' name, then fills the server list and sets up the default-attachment checkbox by use type. On OK
' the server fields and the folder are validated. When snapshotted values changed, system-file,
' path-overlap and path-existence checks run. Then the server is saved before the folder, because
' the folder takes the saved server's ID.
Imports CES_NFS
Namespace FenvaVex
Public Class frmAdm_NFSRegFolder
    ''' <summary>
    ''' Use type copied from the folder on load; it decides whether the default checkbox shows and
    ''' what DftAttSpace is saved as.
    ''' </summary>
    Private m_iType As Integer
    ''' <summary>
    ''' Separator for splitting the IP box into several addresses for the loopback check.
    ''' </summary>
    Private Const cstSplit = " "
    ''' <summary>
    ''' Set True only after both saves succeed; callers read this because UpdateFolder returns True
    ''' either way.
    ''' </summary>
    Public a_OK As Boolean
    Private m_oFolder As cNFSFolder
    Private m_oServers As cNFSServers
    ''' <summary>
    ''' Created up front so GetWinUserPwdEncryped has an object before any server is chosen;
    ''' InitServer, a server selection and OK each replace it.
    ''' </summary>
    Private m_oServer As cNFSServer = New cNFSServer
    ''' <summary>
    ''' Snapshot fields are filled at the end of Load and compared in cmdOk_Click to decide which
    ''' checks to run.
    ''' </summary>
    Private m_sTempServerName As String
    Private m_sTempIP As String
    Private m_iTempPort As Integer
    Private m_sTempFolderPath As String
    Private m_sTempFolderName As String

    ''' <summary>
    ''' The dialog edits m_oFolder in place and writes it back through ByRef; the OK path reads and
    ''' sets its members, so a folder object must be passed in.
    ''' </summary>
    Public Function UpdateFolder(ByRef oFolder As cNFSFolder) As Boolean
        m_oFolder = oFolder
        Me.ShowDialog()
        oFolder = m_oFolder
        UpdateFolder = True
    End Function

    Private Sub frmAdm_NFSRegFolder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not m_oFolder Is Nothing Then
                With m_oFolder
                    cmbServer.Text = .ServerName
                    TextIp.Text = .IP
                    ' A stored port of 0 counts as unset, so 7778 is shown instead.
                    If .Port = 0 Then
                        TextPort.Text = 7778
                    Else
                        TextPort.Text = .Port
                    End If
                    txtWinUser.Text = .WinUser
                    txtWinUserPwd.Text = .WinUserPwdDecrypted
                    ' Path and name are set after the IP because assigning TextIp fires
                    ' TextIp_TextChanged, which blanks both boxes.
                    TextFolderPath.Text = .Path
                    TextFolderName.Text = .folderName
                    m_iType = .UseFor
                    If m_iType = CES_NFSUseFor.CES_NFSUseForAttach Then
                        ' A folder that already is the default attachment space gets the box
                        ' checked and locked, so the default cannot be cleared here.
                        If .DftAttSpace Then ChkDft.Checked = True : ChkDft.Enabled = False
                    End If
                End With
            End If
            m_sTempServerName = cmbServer.Text
            m_sTempIP = TextIp.Text
            ' An empty port box snapshots as 0; a non-numeric one makes CInt throw, which the
            ' Catch below reports.
            If TextPort.Text = "" Then
                m_iTempPort = 0
            Else
                m_iTempPort = CInt(TextPort.Text)
            End If
            m_sTempFolderPath = TextFolderPath.Text
            m_sTempFolderName = TextFolderName.Text
            ' Init runs after the snapshot, so list filling cannot alter the compared values.
            Init()
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub
    Private Sub Init()
        InitServer()
        InitOp()
    End Sub
    ''' <summary>
    ''' Loads every server from the repository and lists its name; the loop leaves m_oServer on the
    ''' last server in the list.
    ''' </summary>
    Private Sub InitServer()
        Dim oServerRepo As New NFSServerRepo
        Dim i As Integer
        oServerRepo.Connect(g_newConnState, "", "")
        m_oServers = oServerRepo.GetAll()
        For i = 0 To m_oServers.Count - 1
            m_oServer = m_oServers.Item(i)
            cmbServer.Items.Add(m_oServer.ServerName)
        Next
    End Sub
    ''' <summary>
    ''' Record folders hide the default box. For others, when no folder in the repository is marked
    ''' default, the box is forced checked and locked, so this folder becomes the default.
    ''' </summary>
    Private Sub InitOp()
        If m_iType = CES_NFSUseFor.CES_NFSUseForRec Then
            ChkDft.Visible = False
            LabUseFor.Text = LoadResString(49212)
        Else
            ChkDft.Visible = True
            LabUseFor.Text = LoadResString(49213)
            If IsHaveDft = False Then ChkDft.Checked = True : ChkDft.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Scans all folders with an empty filter and returns True at the first one marked DftAttSpace;
    ''' the folder being edited is included in the scan.
    ''' </summary>
    Private Shared Function IsHaveDft() As Boolean
        Dim oFolderRepo As New NFSFolderRepo
        Dim oFolders As cNFSFolders
        Dim oFilter As New CESType_FolderFilter
        Dim oFolder As cNFSFolder
        Dim i As Integer
        oFolderRepo.Connect(g_newConnState, "", "")
        oFolders = oFolderRepo.GetAll(oFilter)
        For i = 0 To oFolders.Count - 1
            oFolder = oFolders.Item(i)
            If oFolder.DftAttSpace = True Then IsHaveDft = True : Exit Function
        Next
        IsHaveDft = False
    End Function

    ''' <summary>
    ''' Loads the chosen server's stored IP and port. Path and name are cleared because they
    ''' belonged to the previous server; the IP assignment clears them too.
    ''' </summary>
    Private Sub cmbServer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbServer.SelectedIndexChanged
        Dim oSeverRepo As New NFSServerRepo
        oSeverRepo.Connect(g_newConnState, "", "")
        m_oServer = oSeverRepo.GetOne(cmbServer.Text)
        TextIp.Text = m_oServer.IP
        TextPort.Text = m_oServer.Port
        TextFolderPath.Text = ""
        TextFolderName.Text = ""
    End Sub

    Private Sub CmdFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFolder.Click
        Dim oFolderDlg As frmDm_SelRemoteDir
        Dim sPath As String = ""
        Try
            ' ValidServer guarantees a numeric port in range before CInt below parses it.
            If ValidServer() = False Then Exit Sub
            oFolderDlg = New frmDm_SelRemoteDir()
            ' The path box changes only when the remote directory picker returns OK.
            If oFolderDlg.ShowAndReturn(TextIp.Text, CInt(TextPort.Text), txtWinUser.Text, GetWinUserPwdEncryped(), sPath, False, 0) = Windows.Forms.DialogResult.OK Then
                TextFolderPath.Text = sPath
            End If
            oFolderDlg = Nothing
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order: server name, IP, loopback, then port. The first failure shows a
    ''' message, focuses the control and returns False.
    ''' </summary>
    Private Function ValidServer() As Boolean


        ValidServer = False
        If Trim(cmbServer.Text) = "" Then
            EchoMsg(LoadResString(49215))
            cmbServer.Focus()
            Exit Function
        ElseIf Trim(TextIp.Text) = "" Then
            EchoMsg(LoadResString(49216))
            TextIp.Focus()
            Exit Function
        Else
            Dim sTemp() As Object
            Dim i As Integer
            sTemp = Split(Trim(TextIp.Text), cstSplit)
            For i = 0 To UBound(sTemp)
                If sTemp(i) = "127.0.0.1" Then
                    EchoMsg(LoadResString(49217))
                    TextIp.Focus()
                    Exit Function
                End If
            Next
        End If
        If ValidInput_Port() = False Then Exit Function

        ValidServer = True
    End Function
    Private Function ValidInput_Port() As Boolean
        'check port
        If TextPort.Text = "" Then
            EchoMsg(LoadResString("R57313", "请输入文档库服务器的访问端口号。"))
            TextPort.Focus()
            Exit Function
        ElseIf Not IsNumeric(TextPort.Text) Then
            EchoMsg(LoadResString("R57314", "端口号必须为整数。"))
            TextPort.Focus()
            Exit Function
        ElseIf Not (0 < CInt(TextPort.Text) And CInt(TextPort.Text) < 32768) Then
            EchoMsg(LoadResString("R57315", "端口号必须在0~32767范围内。"))
            TextPort.Focus()
            Exit Function
        End If
        ValidInput_Port = True
    End Function
    ''' <summary>
    ''' Requires path and name, then fetches the server by the combo text so its ID can be compared
    ''' with the stored folder's.
    ''' </summary>
    Private Function ValidFolder() As Boolean
        Dim oRepo As NFSFolderRepo
        Dim oServerRepo As NFSServerRepo
        Dim oCurServer As cNFSServer
        ValidFolder = False
        If TextFolderPath.Text = "" Then
            EchoMsg(LoadResString(49219))
            CmdFolder.Focus()
            Exit Function
        ElseIf TextFolderName.Text = "" Then
            EchoMsg(LoadResString(49220))
            TextFolderName.Focus()
            Exit Function
        Else
            oRepo = New NFSFolderRepo
            oRepo.Connect(g_newConnState, "", "")
            oServerRepo = New NFSServerRepo
            oServerRepo.Connect(g_newConnState, "", "")
            oCurServer = oServerRepo.GetOne(cmbServer.Text)
            ' Name uniqueness is checked only when the name or the server differs from the stored folder.
            If m_oFolder.FolderName <> TextFolderName.Text Or m_oFolder.ServerID <> oCurServer.ServerID Then
                If oRepo.CheckUnique(TextFolderName.Text, oCurServer.ServerID, True) = False Then
                    MsgBox(oRepo.ErrDescription)
                    TextFolderName.Focus()
                    Exit Function
                End If
            End If
            If m_oFolder.Path <> TextFolderPath.Text Or m_oFolder.ServerID <> oCurServer.ServerID Then
                ' The same CheckUnique is used for the path, with False as the third argument
                ' instead of True.
                If oRepo.CheckUnique(TextFolderPath.Text, oCurServer.ServerID, False) = False Then
                    MsgBox(oRepo.ErrDescription)
                    CmdFolder.Focus()
                    Exit Function
                End If
                ' The path is written into m_oFolder only after its check passes.
                m_oFolder.Path = TextFolderPath.Text
            End If
        End If
        ValidFolder = True
    End Function
    ''' <summary>
    ''' Returns True at once for record folders or unsaved folders (FolderID 0). Otherwise it logs
    ''' in as "system" to the connection host, reloads the stored folder and asks the repository to
    ''' check system files at the new location. It returns False on a failed check or on any raised
    ''' error.
    ''' </summary>
    Private Function SystemFolderChanged() As Boolean
        On Error GoTo errProc
        Dim oSysDmCmd As NFS_Cmd
        Dim sTmp As String
        Dim oOldFolder As cNFSFolder = New cNFSFolder
        Dim oFolderRepo As NFSFolderRepo
        If m_iType = CES_NFSUseFor.CES_NFSUseForRec Or m_oFolder.FolderID = 0 Then
            SystemFolderChanged = True
            Exit Function
        End If
        oSysDmCmd = New NFS_CmdClass
        ' A nonzero isLocal means the host is the local machine name rather than the configured
        ' server.
        If g_newConnState.isLocal <> 0 Then
            sTmp = My.Computer.Name
        Else
            sTmp = g_newConnState.server
        End If
        oSysDmCmd.LogIn(sTmp, g_newConnState.port, "", "system", g_oEMnew.GetSysPwd())

        oFolderRepo = New NFSFolderRepo
        oFolderRepo.Connect(g_newConnState, "", "")
        oOldFolder = oFolderRepo.GetOne(m_oFolder.FolderID, 0, "", "", False)
        ' Repository errors are raised so errProc reports them and returns False.
        If oFolderRepo.ErrNumber <> 0 Then Err.Raise(oFolderRepo.ErrNumber, , oFolderRepo.ErrDescription)
        If Not oFolderRepo.CheckSystemFiles(TextIp.Text, Str2Int(TextPort.Text), txtWinUser.Text, GetWinUserPwdEncryped, TextFolderPath.Text, 0, oOldFolder.FolderID) Then
            EchoMsg(LoadResString(49221) & vbCrLf & oFolderRepo.ErrDescription)
            ' Leaving here keeps the default False result.
            Exit Function
        End If
        SystemFolderChanged = True
        Exit Function
errProc:
        SystemFolderChanged = False
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Function

    ''' <summary>
    ''' Order: validate server, validate folder, system-file check, overlap and existence checks,
    ''' save server, save folder, close.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        On Error GoTo errProc
        Dim oSeverRepo As NFSServerRepo
        Dim oFolderRepo As NFSFolderRepo
        If ValidServer() = False Then Exit Sub
        If ValidFolder() = False Then Exit Sub
        ' Any change to the five snapshotted values triggers the system-file check; changing only
        ' the user or password does not.
        If (m_sTempServerName <> Me.cmbServer.Text) Or _
            (m_sTempIP <> TextIp.Text) Or _
            (m_iTempPort <> CInt(TextPort.Text)) Or _
            (m_sTempFolderPath <> TextFolderPath.Text) Or _
            (m_sTempFolderName <> TextFolderName.Text) Then
            If SystemFolderChanged() = False Then Exit Sub
        End If
        oFolderRepo = New NFSFolderRepo
        oFolderRepo.Connect(g_newConnState, "", "")
        ' Overlap and existence checks run only when the IP or path changed. A nonzero ErrNumber
        ' marks a repository failure; otherwise False means the path overlaps another folder.
        If (m_sTempIP <> TextIp.Text) Or _
        (m_sTempFolderPath <> TextFolderPath.Text) Then
            If oFolderRepo.CheckNFSFolderPathCross(TextIp.Text, TextFolderPath.Text, 0, "", "", 0) = False Then
                If oFolderRepo.ErrNumber <> 0 Then
                    EchoError(oFolderRepo.ErrNumber, oFolderRepo.ErrDescription, Text, True, 0)
                Else
                    MsgBox(LoadResString(49222))
                End If
                Exit Sub
            End If

            If (m_sTempIP <> TextIp.Text) Or (m_sTempFolderPath <> TextFolderPath.Text) Then
                ' CheckPathExist may create the directory after the user agrees.
                If CheckPathExist() = False Then Exit Sub
            End If
        End If
        oSeverRepo = New NFSServerRepo
        oSeverRepo.Connect(g_newConnState, "", "")
        ' The server is fetched by name and overwritten with the form values, so editing the IP
        ' under an existing name updates that server's record.
        m_oServer = oSeverRepo.GetOne(cmbServer.Text)
        With m_oServer
            .ServerName = Trim(cmbServer.Text)
            .IP = Trim(TextIp.Text)
            .Port = CInt(TextPort.Text)
            .WinUser = Trim(txtWinUser.Text)
            .WinUserPwd = GetWinUserPwdEncryped()
        End With
        If oSeverRepo.Save(m_oServer) = False Then
            Err.Raise(oSeverRepo.ErrNumber, , oSeverRepo.ErrDescription)
        End If

        With m_oFolder
            ' The folder takes its ServerID from the server just saved, so the server save must
            ' come first.
            .ServerID = m_oServer.ServerID
            .ServerName = m_oServer.ServerName
            .IP = m_oServer.IP
            .Port = m_oServer.Port
            .AppID = g_newConnState.loginInfo.AppID
            .UseFor = m_iType
            If m_iType <> CES_NFSUseFor.CES_NFSUseForRec Then
                .DftAttSpace = ChkDft.Checked
            Else
                .DftAttSpace = False
            End If
            .folderName = TextFolderName.Text
            .Path = TextFolderPath.Text
            .isHostDir = True '网盘根目录必须为true
        End With
        oFolderRepo.Connect(g_newConnState, "", "")
        If oFolderRepo.Save(m_oFolder) = False Then
            Err.Raise(oFolderRepo.ErrNumber, , oFolderRepo.ErrDescription)
        End If
        a_OK = True
        Me.Close()
        Exit Sub
errProc:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub
    ''' <summary>
    ''' Closing without OK leaves a_OK False, though m_oFolder may already hold a new Path set in
    ''' ValidFolder.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Any IP edit blanks the path and name, because they belong to a particular host.
    ''' </summary>
    Private Sub TextIp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextIp.TextChanged
        TextFolderPath.Text = ""
        TextFolderName.Text = ""
    End Sub

    ''' <summary>
    ''' Lists the path through a command session logged in as "system". A "no such file or
    ''' directory" error counts as missing; any other error fails. An empty listing leads to an
    ''' offer to create the directory.
    ''' </summary>
    Private Function CheckPathExist() As Boolean
        Dim oDmCmd As NFS_Cmd
        Dim sTmp As String
        oDmCmd = New NFS_CmdClass
        Dim server As String
        If g_newConnState.isLocal <> 0 Then
            server = My.Computer.Name
        Else
            server = g_newConnState.server
        End If
        oDmCmd.LogIn(server, g_newConnState.port, "", "system", g_oEMnew.GetSysPwd())

        sTmp = oDmCmd.dir(TextIp.Text, TextPort.Text, txtWinUser.Text, GetWinUserPwdEncryped, TextFolderPath.Text)
        If oDmCmd.ErrNumber <> 0 Then
            If Not oDmCmd.ErrDesc.ToLower.Contains("no such file or directory") Then
                EchoError(oDmCmd.ErrNumber, oDmCmd.ErrDesc, "", True, 0)
                Return False
            End If
        End If
        If sTmp = "" Then '如果路径不存在，创建之
            If EchoMsg(LoadResString("R49223", "目录不存在,是否新建该目录？"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then Return False
            If Not oDmCmd.mk(TextIp.Text, TextPort.Text, txtWinUser.Text, GetWinUserPwdEncryped, TextFolderPath.Text, False) Then
                EchoMsg(LoadResString("R49224", "目录创建失败。"))
                Return False
            End If
        End If
        Return True
    End Function


    ''' <summary>
    ''' Encryption goes through whichever server object m_oServer holds at that moment.
    ''' </summary>
    Private Function GetWinUserPwdEncryped() As String
        Return m_oServer.EncrpytWinUserPwd(Trim(txtWinUserPwd.Text))
    End Function
End Class
End Namespace
