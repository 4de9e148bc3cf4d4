' Backs up an application's database, and optionally its files, from a modal dialog, then waits
' for the file downloads to finish. ShowAndReturn records the application id and works out two
' flags before showing the form: whether a file store exists for the application, and whether the
' database server is this machine. Init uses these flags during Load to enable or lock the path
' controls. OK passes the chosen paths to the shared m_oBk, whose BackupApps fills m_sIndexList.
' If that list is non-empty, Timer1 polls each listed download once a second and closes the dialog
' with OK when all of them are complete.
Namespace FenvaVex
Public Class frmAdm_BackupApp
    Inherits BaseDialogForm
    Private m_sAppId As String
    Private m_bNFSExisted As Boolean
    Private m_bOnDBServer As Boolean
    Private m_oBk As New ESBackUpRepo
    Private m_sIndexList As String

    Public Overloads Function ShowAndReturn(ByVal appId As String) As DialogResult
        m_sAppId = appId
        ' Both flags must be set before ShowDialog, because Load calls Init, which reads them.
        m_bNFSExisted = NFSExisted()
        m_bOnDBServer = CheckDBLocal(g_newConnState.dbServer)
        Me.ShowDialog()
        Return Me.DialogResult
    End Function

    Private Function NFSExisted() As Boolean
        Dim bk As New ESBackUpRepo
        On Error GoTo ErrHandler
        bk.Connect(g_newConnState, "", "")
        ' If connecting fails or CInt rejects the id, the handler shows the error and the function
        ' returns its default False, so file backup is then disabled.
        NFSExisted = bk.FindNFSServer(CInt(m_sAppId))
ExitHere:
        Exit Function
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHere
    End Function

    Function CheckDBLocal(ByVal server As String) As Boolean
        Dim nPos As Integer
        nPos = InStr(1, server, "\")
        Dim sDBServerIP As String = ""
        Dim sDBServerName As String = ""
        Dim bLocal As Boolean
        Dim strServer As String
        If nPos > 0 Then
            strServer = Mid(server, 1, nPos - 1)
        Else
            strServer = server
        End If

        bLocal = ComputerHelper.IsLocalHost(strServer, sDBServerIP, sDBServerName)
        ' A local database host counts only if the connection state's server field is local too; a
        ' remote host returns False at once.
        If bLocal = True Then
            Return ComputerHelper.IsLocalHost(g_newConnState.server)
        Else
            Return bLocal
        End If
    End Function

    Private Sub frmAdm_BackupApp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Init()
    End Sub

    ''' <summary>
    ''' 初始化界面
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Init()
        On Error GoTo ErrHandler
        ' If this changes the value, ChkBackupDB_CheckedChanged runs, which clears TxtDBPath and
        ' enables its controls.
        Me.ChkBackupDB.Checked = True
        ' On the database server, the file path follows the database path through
        ' TxtDBPath_TextChanged, so its own controls stay disabled.
        If m_bOnDBServer Then
            LabDbOnServer.Visible = False
            Me.CmdDBPath.Enabled = True
            Me.CmdFilePath.Enabled = False
            Me.TxtFilePath.Enabled = False
            If Not m_bNFSExisted Then
                ChkBackUpFile.Checked = False
                ChkBackUpFile.Enabled = False
            End If
        Else
            LabDbOnServer.Visible = True
            ' The database folder can only be browsed when the server is this machine.
            Me.CmdDBPath.Enabled = False
            If Not m_bNFSExisted Then
                ChkBackUpFile.Checked = False
                ChkBackUpFile.Enabled = False
                TxtFilePath.Enabled = False
                Me.CmdFilePath.Enabled = False
            End If

            ' The file path can only come from the folder browser, never from typing.
            If Not Me.ChkBackUpFile.Checked Then
                Me.TxtFilePath.ReadOnly = True
                Me.CmdFilePath.Enabled = False
            End If
        End If
ExitHere:
        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHere
    End Sub

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        Me.Close()
    End Sub

    Private Sub CmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOK.Click
        On Error GoTo ErrHandler

        ' This connects the same repository object that Timer1_Tick later polls.
        m_oBk.Connect(g_newConnState, "", "")
        Dim sDBPath As String
        If Me.ChkBackupDB.Checked Then
            sDBPath = Trim(TxtDBPath.Text)
        Else
            sDBPath = ""
        End If
        Dim sFilePath As String
        If Me.ChkBackUpFile.Checked Then
            sFilePath = Trim(TxtFilePath.Text)
        Else
            sFilePath = ""
        End If

        If Me.ChkBackupDB.Checked Then
            ' An empty database path leaves the dialog open and starts nothing.
            If sDBPath = "" Then
                Exit Sub
            End If

            If Not m_oBk.BackupApps(0, m_sAppId, sDBPath, sFilePath, m_sIndexList) Then
                ' The repository's error details are raised again so that ErrHandler shows them.
                Err.Raise(m_oBk.ErrNumber, m_oBk.ErrSource, m_oBk.ErrDescription)
            End If
            ' An empty list means there are no downloads to wait for.
            If m_sIndexList = "" Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
                Exit Sub
            End If

            Timer1.Enabled = True
            Timer1.Interval = 1000
            Timer1.Start()
            ' These inputs stay locked while polling; Timer1_Tick restores them only if it catches
            ' an error.
            GroupBox1.Enabled = False
            CmdOK.Enabled = False
            Me.Cursor = Cursors.WaitCursor

        End If

ExitHere:
        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHere
    End Sub

    ''' <summary>
    ''' 用户选择备份数据库
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ChkBackupDB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkBackupDB.CheckedChanged
        ' Clearing the text fires TxtDBPath_TextChanged, which can also empty TxtFilePath.
        Me.TxtDBPath.Text = ""
        If Me.ChkBackupDB.Checked Then
            If m_bOnDBServer Then
                Me.CmdDBPath.Enabled = True
            End If
            Me.TxtDBPath.Enabled = True
        Else
            Me.CmdDBPath.Enabled = False
            Me.TxtDBPath.Enabled = False
        End If
    End Sub

    Private Sub ChkBackUpFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkBackUpFile.CheckedChanged
        If Me.ChkBackUpFile.Checked = False Then
            TxtFilePath.Enabled = False
            CmdFilePath.Enabled = False
        Else
            If m_bOnDBServer Then
                ' Copies the current database path once; later edits are mirrored by
                ' TxtDBPath_TextChanged.
                Me.TxtFilePath.Text = TxtDBPath.Text
            Else
                Me.TxtFilePath.Enabled = True
                TxtFilePath.ReadOnly = True
                Me.CmdFilePath.Enabled = True
            End If
        End If
    End Sub

    Private Sub TxtDBPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDBPath.TextChanged
        '如果数据库服务器就是本机并且本机安装了应用存储，则文件存储路径就是数据库的路径
        If m_bOnDBServer And m_bNFSExisted And ChkBackUpFile.Checked Then
            Me.TxtFilePath.Text = TxtDBPath.Text
        End If
    End Sub

    Private Sub CmdDBPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDBPath.Click
        Dim sPath As String = ""
        On Error GoTo ErrHandler
        ' SelPath only assigns the path when the user chooses OK, so cancelling writes "" into the
        ' box.
        Call Me.SelPath(sPath)
        Me.TxtDBPath.Text = sPath
ExitHere:
        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHere
    End Sub

    Private Sub CmdFilePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFilePath.Click
        Dim sPath As String = ""
        On Error GoTo ErrHandler
        Call Me.SelPath(sPath)
        Me.TxtFilePath.Text = sPath
ExitHere:
        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHere
    End Sub

    ''' <summary>
    ''' 显示选择路径的对话框
    ''' </summary>
    ''' <param name="selectedPath"></param>
    ''' <remarks></remarks>
    Private Sub SelPath(ByRef selectedPath As String)
        Dim fbd As New Ocx11.ESFolderBrowserDialog

        ' selectedPath is left untouched unless the dialog returns OK.
        If fbd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            selectedPath = fbd.DirectoryPath
        End If
        fbd = Nothing
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try

            ' m_sIndexList holds comma-separated download ids, e.g. "3,7" becomes {"3","7"}.
            Dim sIDs() As String = Split(m_sIndexList, ",")
            Dim i As Integer
            Dim nComplete As Integer = 0
            Dim info As ClESNfs.ClCLSS
            Dim complete As Long
            Dim total As Long

            ' The loop stops at the first unfinished download. For example, if id 3 is done and id
            ' 7 is at 40 of 100, nComplete is 1, not 2, and polling continues.
            For i = 0 To UBound(sIDs) Step 1
                info = m_oBk.GetDownloadState(CInt(sIDs(i)))
                complete = info.complete_size
                total = info.total_size
                If complete < total Then
                    Exit For
                End If
                nComplete = nComplete + 1
            Next
            '所有文件下载完毕
            If nComplete = sIDs.Length Then
                Me.Timer1.Enabled = False
                Me.Cursor = Cursors.Arrow
                Me.DialogResult = DialogResult.OK   '结果OK
                Me.Close()
            End If
        Catch ex As Exception
            ' Any exception, including CInt on a bad id, stops polling and unlocks the form so the
            ' user can press OK again.
            Me.Timer1.Enabled = False
            GroupBox1.Enabled = True
            CmdOK.Enabled = True
            Me.Cursor = Cursors.Arrow
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub
End Class
End Namespace
