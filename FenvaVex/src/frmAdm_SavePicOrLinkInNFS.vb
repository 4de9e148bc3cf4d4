' Moves template pictures and linked files into the network file store or back into the database,
' depending on the flag passed to ShowAndReturn. ShowAndReturn first checks that NFS is enabled
' and that a public NFS folder exists, then stores the direction and shows the form modally. On
' load the grid is built and filled with the templates that have pictures or links, all of them
' checked. The OK handler walks the checked rows, fetches the resource ids still to move for each
' template, saves them one at a time and reports success and failure counts, adding an error tab
' when anything failed.
Imports Ocx11

Namespace FenvaVex
Public Class frmAdm_SavePicOrLinkInNFS
    ''' <summary>
    ''' True selects saving to NFS and False selects saving to the database; ShowAndReturn sets it
    ''' before the form is shown.
    ''' </summary>
    Dim m_bInNFS As Boolean             '保存到标准名称网盘中

    Public Overloads Function ShowAndReturn(ByVal inNFS As Boolean) As System.Windows.Forms.DialogResult
        ' If the check fails, a message is shown and the form never opens, so the caller gets the
        ' default DialogResult, None.
        If (g_oHome.NFSEnable And g_oHome.SaveFileInNFS) = False Or ExistSystemNFSFolder() = False Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString(45614), ResourceControl.LoadResString(14))
            Exit Function
        End If

        ' The flag must be set before ShowDialog because the Load handler reads it to choose the
        ' title.
        m_bInNFS = inNFS

        Me.ShowDialog()

        ShowAndReturn = Me.DialogResult
    End Function

    '初始化待处理模板grd
    Private Sub InitGrdCols()
        With grd
            .ClearCols()

            .MultiSelect = True                 '可多选
            .AddCol(ResourceControl.LoadResString(45602), 150, MyGrid.CESEnum_GridColEditStyle.egrdEdit, , , -1, , , True)               '模板编号
            .AddCol(ResourceControl.LoadResString(45603), 200, MyGrid.CESEnum_GridColEditStyle.egrdEdit, , , -1, , , True)               '模板名称
            .AddCol(ResourceControl.LoadResString(45604), 200, MyGrid.CESEnum_GridColEditStyle.egrdEdit, , , -1, , , True)               '模板类型
            ' Width 0 hides the template id, but CmdOk_Click can still read it back.
            .AddCol("rtId", 0, MyGrid.CESEnum_GridColEditStyle.egrdEdit, , , -1, , , True)
        End With
    End Sub

    Private Sub RefreshGrd()
        Dim oTmps As cTmps
        Dim oRepo As cTmpRepo
        Dim i As Integer

        On Error GoTo ErrHandle

        ' The error tab is removed on every refresh, and CmdOk_Click puts it back only when a save
        ' fails.
        tabUpload.TabPages.Remove(tabPageErrMsg)

        grd.RowCount = 0

        oRepo = New cTmpRepo
        oRepo.Connect(g_newConnState, "", "")
        oTmps = New cTmps

        oTmps = oRepo.GetAll_ExistPicOrLink()
        ' A Nothing result means the repository call failed, so its error is raised into
        ' ErrHandle, which shows it and leaves the grid empty.
        If oTmps Is Nothing Then
            Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
        End If

        If oTmps.Count > 0 Then
            For i = 0 To oTmps.Count - 1
                grd.RowCount = grd.RowCount + 1
                ' CmdOk_Click later reads column 2 of a row as the label in messages and column 4
                ' as the id.
                grd.SetRow(grd.RowCount - 1, oTmps.Item(i).RtNo, oTmps.Item(i).RtName, oTmps.Item(i).ClassName, oTmps.Item(i).RtId)
                'checked
                grd.Checked(grd.RowCount - 1) = True
            Next
        End If

ExitProc:
        oTmps = Nothing

        Exit Sub

ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume ExitProc
    End Sub

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub CmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Dim sTmp As String = ""
        Dim bGoOne As Boolean
        Dim sErrRtNames As String = ""
        Dim bResult As Boolean
        Dim bAllSucceed As Boolean
        Dim lSucceedCount As Integer
        Dim lFailCount As Integer
        Dim i As Integer, j As Integer
        Dim sRcIds As String = ""
        Dim sErrDescs As String = ""
        Dim arrErrMsgs As String()

        On Error GoTo ErrHandle

        ' An empty grid goes straight to ProcessEnd with no message.
        If grd.RowCount > 0 Then
            cmdOk.Enabled = False   '防重入
            Me.UseWaitCursor = True     '鼠标转动状态

            For i = 0 To grd.RowCount - 1
                If grd.Checked(i) Then
                    bGoOne = True

                    'rtId
                    sTmp = grd.Text(i, 4)

                    sRcIds = ""
                    ' A False return from either lookup raises into ErrHandle, which abandons the
                    ' remaining rows and skips the summary.
                    If m_bInNFS Then
                        If g_oEMnew.GetRcIdsExsitsLinkAndPic(sTmp, sRcIds) = False Then
                            ErrorControl.RaiseError(g_oEMnew.ErrNumber, Me.Text, g_oEMnew.ErrDescription)
                        End If
                    Else
                        If g_oEMnew.GetRcIdsExsitsLinkAndPicInNFS(sTmp, sRcIds) = False Then
                            ErrorControl.RaiseError(g_oEMnew.ErrNumber, Me.Text, g_oEMnew.ErrDescription)
                        End If
                    End If

                    ' A template with nothing left to move counts as a success without showing the
                    ' progress bar.
                    If sRcIds = "" Then
                        lSucceedCount = lSucceedCount + 1
                    Else
                        ' The progress bar is resized for each template: for ids "7,9,12" Split
                        ' gives three items and UBound is 2, so Maximum becomes 3 and each save
                        ' adds one.
                        arrErrMsgs = Split(sRcIds, ",")
                        pgbSave.Maximum = UBound(arrErrMsgs) + 1
                        pgbSave.Minimum = 0
                        pgbSave.Visible = True
                        pgbSave.Value = 0
                        lblTmp.Visible = True

                        bAllSucceed = True
                        lblTmp.Text = ResourceControl.LoadResString(45610) & grd.Text(i, 2)

                        For j = 0 To UBound(arrErrMsgs)
                            If m_bInNFS Then
                                bResult = g_oEMnew.SavePicOrLinkToNFS(sTmp, arrErrMsgs(j))
                            Else
                                bResult = g_oEMnew.SavePicOrLinkToDB(sTmp, arrErrMsgs(j))
                            End If

                            ' Failed ids collect across all templates in sErrDescs, while
                            ' bAllSucceed tracks only the current template.
                            If bResult = False Then
                                PubFunc.AppItemToList(arrErrMsgs(j), sErrDescs, ",")
                                bAllSucceed = False
                            End If

                            pgbSave.Value = pgbSave.Value + 1
                        Next

                        ' One failed id marks the whole template as failed and adds its name to
                        ' the list shown on the error tab.
                        If bAllSucceed = False Then
                            sErrRtNames = sErrRtNames & IIf(sErrRtNames = "", grd.Text(i, 2), "," & grd.Text(i, 2))
                            lFailCount = lFailCount + 1
                        Else
                            lSucceedCount = lSucceedCount + 1
                        End If
                    End If
                End If
            Next
            lblTmp.Text = ""
            pgbSave.Visible = False
            lblTmp.Visible = False
            cmdOk.Enabled = True
            Me.UseWaitCursor = False  '鼠标转动状态
            Me.Cursor = Cursors.Default

            ' No checked rows means nothing was tried, so a warning replaces the summary.
            If bGoOne = False Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString(45605), ResourceControl.LoadResString(14))
                GoTo ProcessEnd
            End If

            If lFailCount > 0 Then
                With txtErrMsg
                    .Text = ResourceControl.LoadResString(45611) & vbCrLf & sErrRtNames & vbCrLf & vbCrLf & ResourceControl.LoadResString(45609) & vbCrLf & sErrDescs
                End With

                ' A TabCount of 1 means the error page is absent, which stops it from being
                ' inserted twice.
                If tabUpload.TabCount = 1 Then
                    tabUpload.TabPages.Insert(1, tabPageErrMsg)
                End If

                tabUpload.SelectedTab = tabPageErrMsg
            End If

            ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(45606), lSucceedCount, lFailCount), ResourceControl.LoadResString(14))
        End If
' Both the normal path and ErrHandle end here, so the button, bar, label and cursor are restored
' either way.
ProcessEnd:
        cmdOk.Enabled = True
        pgbSave.Visible = False
        lblTmp.Visible = False
        Me.UseWaitCursor = False
        Me.Cursor = Cursors.Default

        Exit Sub

ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume ProcessEnd
    End Sub

    Private Sub frmAdm_SavePicOrLinkInNFS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_bInNFS = False Then
            Me.Text = ResourceControl.LoadResString(45615, "图片/文件转存到数据库")
        End If

        ' The columns must exist before RefreshGrd adds rows.
        InitGrdCols()
        RefreshGrd()
    End Sub

    Private Function ExistSystemNFSFolder() As Boolean
        Dim oRepo As NFSFolderRepo
        Dim oNFSFolders As cNFSFolders
        Dim oNFSFolder As cNFSFolder
        Dim i As Integer, lCounter As Integer

        oRepo = New NFSFolderRepo
        oRepo.Connect(g_newConnState, "", "")

        oNFSFolders = oRepo.GetAll(Nothing)

        lCounter = 0
        ' Only folders marked for public use are counted; with none, the function keeps its
        ' default of False.
        For i = 0 To oNFSFolders.Count - 1
            oNFSFolder = oNFSFolders.Item(i)
            If oNFSFolder.UseFor = CESType_NFSFolderUseFor.ESNFSFolderUseFor_ES_PUBLIC Then
                lCounter = lCounter + 1
            End If
        Next

        If lCounter > 0 Then
            ExistSystemNFSFolder = True
        End If

        oNFSFolder = Nothing
        oNFSFolders = Nothing
    End Function
End Class
End Namespace
