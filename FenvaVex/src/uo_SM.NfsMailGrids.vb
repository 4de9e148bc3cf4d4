' Each routine here clears and refills the form's shared grid `grd`, or the paged `UoData` grid,
' with one kind of list: users by registration state, NFS folder categories, NFS folders, remote
' subfolders, mail or received SMS. Most routines also record the view they built in `m_oState`.
' `ShowGrid_NFSSubFolder` depends on `m_oState.ItemKey` already holding a pipe-separated folder
' description. `ShowGrid_Mail` and `SearchMail` both work out a date range from
' `m_oState.NodType`. Errors are raised or trapped into `ErrHandle`, shown through
' `ErrorControl.EchoError`, and then control resumes at cleanup, so a failure can leave a partly
' filled grid.
Imports ESCore
Imports WaitingDlg
Imports NFS_UI
Imports CDSType
Imports CDSBCL
Imports CES_NFS
Imports System.IO
Imports System.Data
Imports System.Xml
Imports ClESRule

Namespace FenvaVex
    Partial Public Class uo_SM
        Inherits Uo_BaseControl

        ''' <summary>
        ''' Builds the user list for one registration state. The repository recordset is converted
        ''' to a DataTable and bound in one call; `"1,7"` is passed through to `SetDataSource`
        ''' unchanged.
        ''' </summary>
        Private Sub ShowGrid_ApproveUser(ByVal regState As CESEnum_UserRegState)
            On Error GoTo ErrHandle
            Dim oDataTable As DataTable
            Dim oRs As CLDBCommon.IESRecordset
            Dim oRepo As ESUserRepo

            grd.ClearCols()
            grd.FilteringEnabled = True
            With grd
                .MultiSelect = True
                ' Checkbox multi-select is turned on only for the registered state; for other
                ' states this method leaves the flag as it was.
                If regState = CESEnum_UserRegState.UserReg_State_Reg Then
                    .ChkMultiSelect = True
                End If
            End With

            With m_oState
                .Id = DesignNodeId.userMan
                .Name = DesignNodeId.userMan_USER
            End With

            oRepo = New ESUserRepo
            Call oRepo.Connect(g_newConnState, "", "")

            ' Administrators pass an empty department filter and everyone else passes their charge
            ' departments. `IIf` evaluates both branches, so `ChargeDeptIds` is read even for
            ' administrators.
            oRs = oRepo.GetRs_reg(regState, IIf(goUser.IsAdministrator, "", goUser.ChargeDeptIds))

            ' A missing recordset is turned into the repository's own error, which jumps to
            ' `ErrHandle` so `TransRs` never receives Nothing.
            If oRs Is Nothing Then
                Call Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
            End If

            oDataTable = TransData.TransRs(oRs)

            If Not oDataTable Is Nothing Then
                Call grd.SetDataSource(oDataTable, "1,7")
            End If

ExitHandle:
            oRepo = Nothing
            Exit Sub
ErrHandle:
            Call ErrorControl.EchoError(Err.Number, Err.Description)
            Resume ExitHandle
        End Sub

        ''' <summary>
        ''' Shows a one-column list of fixed entries: the first is always present, and the second is
        ''' added only when `SaveFileInNFS` is true. Only `m_oState.Name` changes here; `Id` keeps
        ''' its previous value.
        ''' </summary>
        Private Sub ShowGrid_NFSFolder()
            On Error GoTo ErrHandle
            With grd
                .ClearCols()
                .MultiSelect = False
                Call .AddCol(LoadResString(50130), 300)
            End With

            m_oState.Name = CES_NFS_DL_txtA.txtA0

            If g_oHome.SaveFileInNFS = True Then
                grd.RowCount = 2
                Call grd.SetRow(0, LoadResString(50228))
                Call grd.SetRow(1, LoadResString(50229))
            Else
                grd.RowCount = 1
                Call grd.SetRow(0, LoadResString(50228))
            End If

ExitHandle:
            Exit Sub
ErrHandle:
            Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Parent.Text)
            Resume ExitHandle
        End Sub

        ''' <summary>
        ''' `intUseFor` is computed before `On Error` is armed, so a failure in that line is not
        ''' handled by this routine's `ErrHandle`.
        ''' </summary>
        Private Sub ShowGrid_NFSFolder_UserOrSys(ByVal showSystem As Boolean)
            Dim intUseFor As Integer = IIf(showSystem, CfolderUseFor.System, CfolderUseFor.User)
            On Error GoTo ErrHandle

            Dim oRepo As NFSFolderRepo
            Dim oRecord As cNFSFolder
            Dim oRecords As cNFSFolders
            Dim i As Integer
            Dim j As Integer

            With grd
                .ClearCols()
                .MultiSelect = False
                Call .AddCol(LoadResString(50235), 300)
                Call .AddCol(LoadResString(50236), 300)
                Call .AddCol(LoadResString(50130), 300)
                Call .AddCol(LoadResString(50237), 300)
                ' The zero-width `FolderId` and `ServerId` columns hide the record keys in each
                ' row so later code can read them from the selected row.
                Call .AddCol("FolderId", 0)
                Call .AddCol("ServerId", 0)
            End With

            With m_oState
                .Id = DesignNodeId.NFS_dl
                .Name = DesignNodeId.NFS_dl_folder
            End With

            oRepo = New NFSFolderRepo
            Call oRepo.Connect(g_newConnState, "", "")

            oRecords = oRepo.GetAll(Nothing)
            j = 0

            ' `i` walks every record while `j` counts only matching ones, and the grid grows by
            ' one row per match. For example, with UseFor values User, System, User and
            ' `showSystem` False, records 0 and 2 become rows 0 and 1.
            For i = 0 To oRecords.Count - 1

                oRecord = oRecords.Item(i)

                If oRecord.UseFor = intUseFor Then
                    With grd
                        .RowCount = .RowCount + 1
                        Call .SetRow(j, oRecord.ServerName, oRecord.Ip, oRecord.FolderName, oRecord.Path, oRecord.FolderId, oRecord.ServerId)
                    End With
                    j = j + 1
                End If
            Next i

ExitHandle:
            oRecords = Nothing
            oRecord = Nothing
            Exit Sub
ErrHandle:
            Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Parent.Text)
            Resume ExitHandle
        End Sub

        ''' <summary>
        ''' Lists the contents of the folder described by `m_oState.ItemKey`, logging in before the
        ''' remote `dir` call. Each child element of the returned XML becomes one row, and the
        ''' selected folder's ids and host details are repeated into the hidden columns.
        ''' </summary>
        Private Sub ShowGrid_NFSSubFolder()
            Dim strErr As String = String.Empty
            Dim arysSelectedPath() As String
            Dim strSelectedPathName As String = ""
            Dim iServerIdOfSelectedFolder As Integer
            Dim iHostDirIdOfSelectedFolder As Integer
            Dim iPortOfSelectedFolder As Integer
            Dim strFtpFolderPathOfSelectedFolder As String = ""
            Dim strHostIpOfSelectedPath As String
            Dim strFolderIdOfSelectedFolder As String
            Dim strHostNameOfSelectedFolder As String
            Dim strHostPathOfSelectedFolder As String

            On Error GoTo ErrHandle

            With grd
                .ClearCols()
                .MultiSelect = False

                Call .AddCol("id", 0)
                Call .AddCol(LoadResString(50130), 300)
                Call .AddCol("Path", 0)
                Call .AddCol("ServerId", 0)
                Call .AddCol("hostDirId", 0)
                Call .AddCol("hostPath", 0)
                Call .AddCol("hostName", 0)

            End With

            With m_oState
                .Id = DesignNodeId.userMan
                .Name = DesignNodeId.userMan_USER
            End With

            ' `ItemKey` must hold at least nine `|`-separated fields in this order: host address,
            ' port, FTP folder path, display name, server id, folder id, host dir id, host name,
            ' host path. Fewer fields, or a non-numeric port or id, raise an error and skip to
            ' `ErrHandle`. For example, `"h|21|/d|docs|3|F7|12|hn|/p"` gives port 21, server id 3
            ' and host dir id 12.
            arysSelectedPath = Split(m_oState.ItemKey, "|")
            strHostIpOfSelectedPath = arysSelectedPath(0)

            iPortOfSelectedFolder = arysSelectedPath(1)
            strFtpFolderPathOfSelectedFolder = arysSelectedPath(2)
            strSelectedPathName = arysSelectedPath(3)

            iServerIdOfSelectedFolder = CLng(arysSelectedPath(4))
            strFolderIdOfSelectedFolder = arysSelectedPath(5)
            iHostDirIdOfSelectedFolder = CLng(arysSelectedPath(6))

            strHostNameOfSelectedFolder = arysSelectedPath(7)
            strHostPathOfSelectedFolder = arysSelectedPath(8)

            Call LoginNFS_()

            strErr = m_oX.dir(strHostIpOfSelectedPath, iPortOfSelectedFolder, strFtpFolderPathOfSelectedFolder, strSelectedPathName, strFolderIdOfSelectedFolder)

            ' An empty reply from `dir` means nothing is listed. Any other reply is treated as
            ' XML, despite the variable name, and malformed text fails in `LoadXml`.
            If strErr = "" Then
                GoTo ExitHandle
            End If

            Dim oXmlDoc As XmlDocument = New XmlDocument
            Dim oXmlRoot As XmlElement
            Dim oXmlChild As XmlElement

            Call oXmlDoc.LoadXml(strErr)
            oXmlRoot = oXmlDoc.DocumentElement

            If oXmlRoot Is Nothing = True Then
                GoTo ExitHandle
            End If

            ' Each child node is typed as `XmlElement`. A child of another node type raises an
            ' error here, leaving any rows already added.
            For Each oXmlChild In oXmlRoot.ChildNodes

                With grd
                    .RowCount = .RowCount + 1
                    ' Rows are appended at the current end of the grid. The `id` column is written
                    ' as 0, and `name` and `path` come from the element's attributes.
                    Call .SetRow(.RowCount - 1,
                             0,
                             oXmlChild.GetAttribute("name"),
                             oXmlChild.GetAttribute("path"),
                             iServerIdOfSelectedFolder,
                             iHostDirIdOfSelectedFolder,
                             strHostPathOfSelectedFolder,
                             strHostNameOfSelectedFolder)
                End With
            Next

ExitHandle:
            oXmlRoot = Nothing
            oXmlChild = Nothing
            Exit Sub
ErrHandle:
            Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Parent.Text)
            Resume ExitHandle
        End Sub

        ''' <summary>
        ''' Chooses a date window from the selected tree node and hands off to
        ''' `ShowGrid_SearchMail`. Node types not listed keep the new filter's default dates.
        ''' </summary>
        Private Sub ShowGrid_Mail(ByVal state As CESEnum_mailState,
                                  ByVal pageIndex As Integer,
                                  ByVal pageSize As Integer,
                                  ByVal sortName As String,
                                  ByVal sortMode As Windows.Forms.SortOrder)

            On Error GoTo ErrHandle
            Dim oFilter As CESType_mailFilter = New CESType_mailFilter

            With oFilter
                Select Case m_oState.NodType
                    Case DesignNodeId.Mail_Send
                        ' The start is one second before today's midnight, which is 23:59:59 on
                        ' the previous day, so the range reaches back just past the day boundary.
                        .startDate = DateAdd(DateInterval.Second, -1, Today)
                        .endDate = Today
                    Case DesignNodeId.Mail_sendWeek
                        .startDate = DateAdd(DateInterval.WeekOfYear, -1, Today)
                        .endDate = Today
                    Case DesignNodeId.Mail_sendMonth
                        .startDate = DateAdd(DateInterval.Month, -1, Today)
                        .endDate = Today
                End Select

                .state = state

            End With

            Call ShowGrid_SearchMail(state, oFilter, pageIndex, pageSize, sortName, sortMode)

ExitHandle:
            Exit Sub
ErrHandle:
            Call ErrorControl.EchoError(Err.Number, Err.Description)
            Resume ExitHandle
        End Sub

        ''' <summary>
        ''' Presets the shared `m_oMailFilter` range from the current node, then opens the filter
        ''' dialog on it. On OK, the search-result node is created under the Mail node if it is
        ''' missing, and then selected.
        ''' </summary>
        Private Sub SearchMail()
            Try
                Dim oX As frmAdm_EmailFilter = New frmAdm_EmailFilter
                With m_oMailFilter
                    Select Case m_oState.NodType
                        Case DesignNodeId.Mail
                            ' The plain Mail node covers everything from 1900 to today. The Send
                            ' node here uses today to today, unlike `ShowGrid_Mail`'s start one
                            ' second earlier.
                            .startDate = #1/1/1900#
                            .endDate = Today
                        Case DesignNodeId.Mail_Send
                            .startDate = Today
                            .endDate = Today
                        Case DesignNodeId.Mail_sendWeek
                            .startDate = DateAdd(DateInterval.WeekOfYear, -1, Today)
                            .endDate = Today
                        Case DesignNodeId.Mail_sendMonth
                            .startDate = DateAdd(DateInterval.Month, -1, Today)
                            .endDate = Today
                    End Select
                End With

                If oX.ShowAndReturn(m_oMailFilter) = Windows.Forms.DialogResult.OK Then

                    If tv.GetNode(TvNodeKey.NodeKey(DesignNodeId.Mail_SearchResult)) Is Nothing Then
                        Call tv.AddNode(TvNodeKey.NodeKey(DesignNodeId.Mail_SearchResult), LoadResString(50129), TvNodeKey.NodeKey(DesignNodeId.Mail), SMKey.NodeIcon(SMTvType.EmailResult))
                    End If

                    tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(DesignNodeId.Mail_SearchResult))
                End If
            Catch ex As Exception
                ErrorControl.EchoError(-1, ex.Message, Me.Text)
            End Try

        End Sub

        ''' <summary>
        ''' Fetches one page of mail and displays it through `UoData` instead of `grd`, hiding
        ''' `uoGrd` meanwhile. Column headers are then relabelled by position, and those positions
        ''' depend on the mail state and on whether the recordset starts with a row-number field.
        ''' </summary>
        Public Sub ShowGrid_SearchMail(ByVal state As CESEnum_mailState, ByVal filter As CESType_mailFilter, ByVal pageIndex As Integer,
                                        ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As Windows.Forms.SortOrder)

            Dim oDataTable As DataTable
            Dim oRs As CLDBCommon.IESRecordset
            Dim oRepo As ESMailQ = New ESMailQ
            Dim recordCount As Long
            Dim strReadState As String
            Dim iHasRowNum As Integer
            Dim iAdd As Integer = 0

            On Error GoTo ErrHandle

            uoGrd.Visible = False

            Call oRepo.Connect(g_newConnState, "ESSystem", "")
            oRs = oRepo.GetAll(filter, recordCount, state, g_newConnState.loginInfo.appId, pageSize, pageIndex, sortName, sortMode)

            If oRs Is Nothing Then
                Call Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
            End If

            ' When the repository reports no total, the fetched row count is used so paging still
            ' has a total.
            If recordCount = 0 Then
                recordCount = oRs.rowCount
            End If

            ' A leading `_rowNum` field shifts every header index by one and selects `"1,2"`
            ' instead of `"1"` as the string passed to `ShowData`.
            iHasRowNum = IIf(oRs.fieldName(0) = "_rowNum", 1, 0)
            If iHasRowNum = 1 Then
                strReadState = "1,2"
            Else
                strReadState = "1"
            End If
            oDataTable = TransData.TransRs(oRs)

            If Not oDataTable Is Nothing Then
                Call Me.UoData.ShowData(oDataTable, strReadState, sortName, sortMode, "", pageSize, recordCount, pageIndex)
            End If

            With UoData.dataGrid
                ' Checkboxes are reset first so a previous state's setting does not carry over.
                ' Read and draft mail then turn them back on.
                .ChkMultiSelect = False
                If state = CESEnum_mailState.readed Then
                    .ChkMultiSelect = True
                    .set_HeaderText(2 + iHasRowNum, LoadResString(50067))
                    .set_HeaderText(3 + iHasRowNum, LoadResString(50068))
                    iAdd = 2
                ElseIf state = CESEnum_mailState.unRead Then
                    .set_HeaderText(2 + iHasRowNum, LoadResString(50067))
                    iAdd = 1
                ElseIf state = CESEnum_mailState.Draft Then
                    .ChkMultiSelect = True
                End If

                ' The four common headers start after any state-specific ones. For example, read
                ' mail with `_rowNum` gives h=1 and iAdd=2: the extra headers sit at 3 and 4, and
                ' the common ones at 5 to 8. Draft mail without row numbers puts them at 2 to 5.
                .set_HeaderText(2 + iHasRowNum + iAdd, LoadResString(50140))
                .set_HeaderText(3 + iHasRowNum + iAdd, LoadResString(50141))
                .set_HeaderText(4 + iHasRowNum + iAdd, LoadResString(50142))
                .set_HeaderText(5 + iHasRowNum + iAdd, LoadResString(50207))
            End With

ExitHandle:
            oRepo = Nothing
            oRs = Nothing
            oDataTable = Nothing
            Exit Sub
ErrHandle:
            Call ErrorControl.EchoError(Err.Number, Err.Description)
            Resume ExitHandle
        End Sub

        ''' <summary>
        ''' Lists received SMS with a localized processing-state column. The connection targets the
        ''' ESSystem database, and repository failure is detected through `ErrNumber` rather than a
        ''' Nothing result.
        ''' </summary>
        Private Sub ShowGrid_smsRecv()
            Dim nSmRecv As CESType_SmRecv
            Dim oSmsRepo As New ESSmsQ
            On Error GoTo ErrHandle

            With grd
                .ClearCols()
                Call .AddCol("id", 0)
                Call .AddCol(LoadResString(50069), 200)
                Call .AddCol(LoadResString(50070), 200)
                Call .AddCol(LoadResString(50066), 200)
                Call .AddCol(LoadResString(50071), 200)
                .ChkMultiSelect = True
            End With

            Dim oconnState As CESTypeConnState
            oconnState = g_newConnState
            oconnState.db = "ESSystem"
            Call oSmsRepo.Connect(oconnState)
            Dim oSmsList As CESType_Sms = oSmsRepo.GetAll(4, g_newConnState.loginInfo.appId)

            If oSmsRepo.ErrNumber <> 0 Then
                Call Err.Raise(oSmsRepo.ErrNumber, , oSmsRepo.ErrDescription)
            End If
            ' An empty list leaves only the column headers in place.
            If oSmsList.Count = 0 Then
                GoTo ExitHandle
            End If

            ' `strState` lives outside the loop, so a state value outside -2..2 shows the previous
            ' row's text, or an empty string for the first row.
            Dim strState As String = ""
            For i As Integer = 0 To oSmsList.Count - 1
                grd.RowCount = grd.RowCount + 1
                nSmRecv = oSmsList.Item(i)
                Select Case nSmRecv.state
                    Case -1 : strState = LoadResString("R50262", "不符合格式")
                    Case 0 : strState = LoadResString("R50263", "待处理")
                    Case 1 : strState = LoadResString("R50264", "已解析")
                    Case 2 : strState = LoadResString("R50265", "处理完毕")
                    Case -2 : strState = LoadResString("R50278", "处理失败")
                End Select
                ' Row `i` is written right after the grid grows by one, so rows line up with list
                ' positions when the grid starts empty.
                grd.SetRow(i, nSmRecv.smId, nSmRecv.RecvTime, nSmRecv.MobilePhone, nSmRecv.SmText, strState)
            Next

ExitHandle:
            oSmsRepo = Nothing
            Exit Sub
ErrHandle:
            Call ErrorControl.EchoError(Err.Number, Err.Description)
            Resume ExitHandle
        End Sub
    End Class
End Namespace
