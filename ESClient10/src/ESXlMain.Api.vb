' Exposes the public entry points of the main Excel-side object: NFS transfer wrappers, case-book
' operations that macros call, and the ribbon/menu dispatcher. Most case-book methods first
' require m_oActBook to be present with BookType BkCase, then cast it to XlCaseBook and delegate
' to it. Each NFS method follows the same sequence: validate its arguments, call GetNFSCmd_,
' resolve the remote path through NFS_GetRemoteDir_, check the first ACL entry on m_oNFSFolder,
' and finally call m_oNFSCmd. Failures come back either through a ByRef error string or through
' EchoError. m_oCVbaPub holds field pairs and Word parameters that AddInitData and AddWordParam
' queue before NewReport or NewWordReport consumes them.
Imports ADODB
Imports DataNF3.DAL
Imports ESBasic
Imports ESBasic.Security
Imports ESBasic.Helper
Imports ESBasic.Logger
Imports ESCore
Imports ESEDS.Client
Imports ESEDS.Client.File
Imports ESFilePickup.FilePickup

Imports ESBaseControl
Imports ESBaseControl.ExcelOps
Imports ESBaseControl.XlOps

Imports ClESClt.Misc
Imports ClESClt.Func
Imports ClGenExpr.GenExpr
Imports ESEnterShow.EntDsp
Imports ClESClt.CsUtils
Imports ClESClt.CsBase.Cs
Imports ClESClt.CsUseRange
Imports ClESCltPg.Dsp
Imports ClESBrw.EntBrw
Imports ClESCs.CsControl
Imports ClESCs.CsValidate
Imports ClESWf.WfBase
Imports ClESWf.WfTask
Imports ClESWf.WfControl
Imports ClESLg.Dsp
Imports ClESNfs.NfsLb
Imports ClESFwk.Func

Imports ESClientFilePickup.FilePickup

Imports ESXlModule.ESXlMain.ESExcelMisc
Imports ESXlModule.ESXlMain

Partial Public Class ESXlMain

#Region "ES对象"

    ''' <summary>
    ''' Shared and late-bound as Object, so one instance serves every ESXlMain and its members are
    ''' resolved only at run time; ButonClick and CloseExcel call through it without a null check.
    ''' </summary>
    Private Shared m_oFenvaVexOperator As Object

#End Region

#Region "新版Nfs相关操作"

#Region "nfs文件操作"

#Region "Api文件操作"
    ''' <summary>
    ''' 从NFS服务器下载文件夹(已测试)
    ''' </summary>
    ''' <param name="remoteFolder">远程文件夹(相对路径)，eg:“doc/case/RC1000008880/testfolder”</param>
    ''' <param name="localFolder">本地文件夹（绝对路径），eg:“c:\doc\case\RC1000008880\testfolder”</param>
    ''' <param name="errInfo">执行结果的出错信息</param>
    ''' <returns>如果传输成功，返回True,否则返回False,执行结果存储在参数errInfo中</returns>
    ''' <remarks>功能说明：可将远程服务器上节点文件信息下载到本地所指定的文件夹内。
    '''              2.文件夹下载工作单位节点为文件夹waiId,对应nfs文件夹
    '''               datapath/doc/case/RC1000009304/T1000000454/WI_T1000000454_41_159
    ''' </remarks>
    Public Function NFS_downloadFolder(ByVal remoteFolder As String, ByVal localFolder As String, Optional ByRef errInfo As String = "") As Boolean
        ' Cleared first so that a successful call leaves the caller with an empty string rather
        ' than an earlier message.
        errInfo = ""
        ' The local folder is checked before the remote one, so when both are empty the caller
        ' gets only message 24559.
        If localFolder = "" Then
            errInfo = LoadResString(CStr(24559))
            Return False
        End If
        If remoteFolder = "" Then
            errInfo = LoadResString(CStr(24560))
            Return False
        End If
        Dim rootId As Integer
        Dim remotePath As String, nfsPath As String, rootPath As String, catalog As String, folderName As String
        '0.GetNFSCmd
        GetNFSCmd_()
        '1.Get Root and Folder
        remotePath = ""
        catalog = ""
        folderName = ""
        nfsPath = ""
        rootPath = ""
        ' The DownFolder ACL type is passed here, but the check below still reads the DownLoadFile
        ' flag of the first ACL entry.
        NFS_GetRemoteDir_(remoteFolder, remotePath, rootId, nfsPath, rootPath, catalog, folderName, CESEnum_AclType.DownFolder)
        '1.1
        If Not m_oNFSFolder.Acl.Item(0).DownLoadFile Then
            errInfo = ErrMsg(24562, folderName)
            Return False
        End If
        '1.2 DownLoadFolder
        If Not m_oNFSCmd.DownloadFolder(remotePath, rootId, nfsPath, rootPath, catalog, localFolder, Nothing, 0, 0) Then
            errInfo = m_oNFSCmd.ErrDesc
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' 从NFS服务器下载文件
    ''' </summary>
    ''' <param name="remoteFileSpec">远程文件路径(相对路径)，eg:“doc/case/RC1000008880/testfolder/test.txt”</param>
    ''' <param name="localFolder">本地文件夹（绝对路径），eg:“c:\doc\case\RC1000008880\testfolder”</param>
    ''' <param name="newFileName">新文件名</param>
    ''' <param name="errInfo">执行结果的出错信息</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function NFS_downloadFile(ByVal remoteFileSpec As String, ByVal localFolder As String, Optional ByVal newFileName As String = "", Optional ByRef errInfo As String = "") As Boolean
        ' Cleared up front so that a True return is paired with an empty message.
        errInfo = ""
        If localFolder = "" Then
            errInfo = LoadResString(CStr(24559))
            Return False
        End If
        ' The remote check uses message 24563, which differs from the 24560 that the folder
        ' download uses.
        If remoteFileSpec = "" Then
            errInfo = LoadResString(CStr(24563))
            Return False
        End If
        Dim rootId As Integer
        Dim remotePath As String, nfsPath As String, rootPath As String, catalog As String, folderName As String
        '0.GetNFSCmd
        GetNFSCmd_()
        '1.Get Root and Folder
        remotePath = ""
        catalog = ""
        folderName = ""
        nfsPath = ""
        rootPath = ""
        ' Same resolution step as the folder download, but with the DownFile ACL type and the full
        ' file spec instead of a folder.
        NFS_GetRemoteDir_(remoteFileSpec, remotePath, rootId, nfsPath, rootPath, catalog, folderName, CESEnum_AclType.DownFile)
        '1.1
        If Not m_oNFSFolder.Acl.Item(0).DownLoadFile Then
            errInfo = ErrMsg(24562, folderName)
            Return False
        End If
        '1.2
        If Not m_oNFSCmd.Download(remotePath, rootId, nfsPath, rootPath, catalog, localFolder, newFileName, False, 0) Then
            errInfo = m_oNFSCmd.ErrDesc
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' 从NFS服务器创建文件夹
    ''' </summary>
    ''' <param name="remoteFolder">远程文件夹(相对路径)，eg:“doc/case/RC1000008880/testfolder5”</param>
    ''' <param name="errInfo">执行结果的出错信息</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function NFS_createRemoteFolder(ByVal remoteFolder As String, Optional ByRef errInfo As String = "") As Boolean
        ' Only the remote folder is validated, because nothing is written locally.
        errInfo = ""
        If remoteFolder = "" Then
            errInfo = LoadResString(CStr(24564))
            Return False
        End If
        Dim rootId As Integer
        Dim remotePath As String, nfsPath As String, rootPath As String, catalog As String, folderName As String
        '0.GetNFSCmd
        GetNFSCmd_()
        '1.Get Root and Folder
        remotePath = ""
        catalog = ""
        folderName = ""
        nfsPath = ""
        rootPath = ""
        ' Resolves the path with the CreDir ACL type, which matches the CreDir flag tested next.
        NFS_GetRemoteDir_(remoteFolder, remotePath, rootId, nfsPath, rootPath, catalog, folderName, CESEnum_AclType.CreDir)
        '1.1
        If Not m_oNFSFolder.Acl.Item(0).CreDir Then
            errInfo = ErrMsg(24565, folderName)
            Return False
        End If
        '1.2 create remoteFolder
        If m_oNFSCmd.Mk(remotePath, rootId, nfsPath, rootPath, catalog, False) = False Then
            errInfo = m_oNFSCmd.ErrDesc
            Return False
        End If
        Return True
    End Function

#End Region

#End Region

#End Region

#Region "封装Server接口，提供manager接口(Excel Operator)"

    ''' <summary>专门调用CellSelector窗体的地址选取接口
    ''' </summary>
    ''' <param name="address"></param>
    ''' <remarks></remarks>
    Public Sub OpenCellSelector(ByRef address As String)
        ' address is passed ByRef straight through, so whatever the selector sets is returned to
        ' the macro caller.
        g_oOperator.OpenCellSelector(address)
    End Sub

    ''' <summary>
    ''' tempSave picks SaveTemp, which receives errMsg; the full save path does not touch errMsg.
    ''' noForm is inverted before it reaches CaseSave_, and resave only matters on the full-save
    ''' path.
    ''' </summary>
    Public Function SaveCase(ByVal beforeClose As Boolean, ByVal noForm As Boolean, ByVal askfillNext As Boolean, _
                             ByVal tempSave As Boolean, ByRef errMsg As String, Optional ByVal resave As Boolean = False) As Boolean
        If tempSave Then
            Return SaveTemp(errMsg, beforeClose, False, askfillNext)
        Else
            Return CaseSave_(beforeClose, Not noForm, False, askfillNext, resave, False)
        End If
    End Function

    ''' <summary>
    ''' 退回工作单位
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReturnWi_VBA(ByRef errMsg As String) As Boolean
        ' This New instance is replaced by GetOneTask below, so only the repository's result is
        ' used.
        Dim oTask As New cWfTask
        Dim oXlCaseBook As XlCaseBook = DirectCast(m_oActBook, XlCaseBook)
        Dim oRepo As New cWorkflowRepo
        Try
            ' The connection is opened before the book checks, so a connection failure is reported
            ' through the Catch block even for a read-only book.
            oRepo.Connect(g_newConnState, "", "")
            ' A read-only book, or one with no work-item id, cannot be returned and gets the
            ' generic R24581 message.
            If oXlCaseBook.IsReadonly OrElse oXlCaseBook.WiId = "" Then
                errMsg = LoadResString("R24581")
                Return False
            End If

            ' The task is looked up by the book's WftId; a Nothing result reports the repository's
            ' own error text.
            oTask = oRepo.GetOneTask(oXlCaseBook.WftId, False)
            If oTask Is Nothing Then
                errMsg = oRepo.ErrDescription
                Return False
            End If
            ' New books and first-step books fall through to the R24581 failure, as does a task
            ' whose CanReturn is False.
            If oXlCaseBook.IsNew OrElse oXlCaseBook.IsFirst Then
            Else
                If oTask.CanReturn Then
                    ReturnWi()
                    Return True
                End If
            End If
            errMsg = LoadResString("R24581")
            Return False

        Catch ex As Exception
            ' After the Catch block the function ends without a Return, so Visual Basic yields the
            ' default False alongside the exception message.
            errMsg = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Execute Query with param query field value pairs.
    ''' </summary>
    ''' <param name="qryList">The qry list.</param>
    ''' <remarks></remarks>
    Public Sub ExecQuery(ByVal qryList As String)
        ' Silently does nothing when no case book is active; no message is shown.
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then
            Return
        End If
        Dim oXlCaseBook As XlCaseBook = DirectCast(m_oActBook, XlCaseBook)
        ' qryList is forwarded unchanged as the first argument, and AutoSaveAfterFill runs only
        ' when Rule_Apply reports True.
        If oXlCaseBook.Rule_Apply(qryList, True, True, False, Nothing, Nothing, "", Nothing, "", True) Then
            AutoSaveAfterFill()
        End If
    End Sub

    ''' <summary>Form Control Click
    ''' </summary>
    ''' <param name="sheetId">The sheet id.</param>
    ''' <param name="shapeName">Name of the shape.</param>
    Public Sub FormControlEvent(ByVal sheetId As Integer, ByVal shapeName As String)
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then
            Return
        End If
        Dim oCaseBk As XlCaseBook = DirectCast(m_oActBook, XlCaseBook)
        oCaseBk.FormControlEvent(sheetId, shapeName)
    End Sub

    ''' <summary>
    ''' Opens the same popup as the FillPopup menu item, but for a named tree instead of an empty
    ''' one.
    ''' </summary>
    Public Sub PopTree(ByVal treeName As String)
        CasePopStd_(treeName, False)
    End Sub

    ''' <summary>
    ''' 由宏生成新表单
    ''' </summary>
    ''' <param name="keyValue">模板名称，默认方式是模板名称，也可能是模板ID，由buildWay决定</param>
    ''' <param name="closePre">是否关闭前一张表单</param>
    ''' <param name="buildWay">生成表单的方式，可选 0-默认方式：使用模板名称生成、使用模板ID生成，1-使用模板名称生成，2-使用模板ID生成</param>
    ''' <returns></returns>
    Public Function NewReport(ByVal keyValue As String, ByVal closePre As Boolean, ByVal buildWay As Integer) As Boolean
        Try
            Dim rtId As String = String.Empty
            Dim oACMgr As New cACMgr

            '1 验证是否可以创建表单
            oACMgr.Connect(g_newConnState, "", "", "")
            Dim sampleAcl As cUserTmpAcl = Nothing
            ' UserCanNewCase fills rtId and sampleAcl; both are needed by the NewCase call further
            ' down.
            If Not oACMgr.UserCanNewCase(buildWay, keyValue, g_newConnState.loginInfo.userId, rtId, sampleAcl) Then
                ' A repository error is raised with its own number; otherwise a plain permission
                ' refusal raises 24570 with keyValue. Both are caught below, shown through
                ' EchoError, and turned into a False result.
                If oACMgr.ErrNumber <> 0 Then
                    Err.Raise(oACMgr.ErrNumber, , oACMgr.ErrDescription)
                End If
                RaiseError(24570, NameOf(NewReport), keyValue)
            End If

            '2 关闭已经打开的表单
            Dim bHasOpenCaseBook As Boolean = False
            ' Only a case book counts; with any other active book, or none, the branch below
            ' clears the queued init data instead of reading it.
            If m_oActBook IsNot Nothing AndAlso m_oActBook.BookType = CESEnum_BookType.BkCase Then
                bHasOpenCaseBook = True
            End If

            Dim curBkFullName As String = ""
            If bHasOpenCaseBook Then
                curBkFullName = m_oActBook.FullName
                ' Pending init data is resolved against the current book through Rule_GetRepVar
                ' while that book is still open, which has to happen before CloseBook runs below.
                If m_oCVbaPub.m_bHasInitData Then
                    Dim strFlds As String
                    strFlds = m_oCVbaPub.GetSrcFlds()
                    If Len(strFlds) > 0 Then
                        Dim oXLCase As XlCaseBook
                        oXLCase = m_oActBook
                        oXLCase.Rule_GetRepVar(strFlds, 0, False, Nothing, False)
                    End If
                End If
            Else
                '不是重新定位，需要清空
                If m_oCVbaPub.m_bHasInitData Then
                    m_oCVbaPub.Clear()
                End If
            End If

            If closePre Then
                ' When no case book was open, curBkFullName is still empty and is passed to
                ' CloseBook as is.
                CloseBook(curBkFullName, True, True, False, "")
            End If

            ' The previous book's full name is handed to NewCase, and sampleAcl comes from the
            ' permission check above.
            NewCase(rtId, "", False, curBkFullName, False, False, "", Nothing, -1, True, sampleAcl)
            If closePre Then
                ' The old book is removed from the case-book list only after the new case has been
                ' created.
                RemoveCaseBook(curBkFullName)
            End If
            Return True
        Catch ex As Exception
            EchoError(AppInstance.ExcelAppHwnd, -1, ex.Message, NameOf(NewReport), True, False)
            Return False
        End Try
    End Function

    Public Function NewWordReport(ByVal keyValue As String, ByVal buildWay As Integer) As Boolean
        Try
            Dim rtId As String = String.Empty
            Dim oACMgr As New cACMgr

            '1 验证是否可以创建表单
            oACMgr.Connect(g_newConnState, "", "", "")
            ' Unlike NewReport, no ACL object comes back; only rtId is filled in.
            If Not oACMgr.UserCanNewWord(buildWay, keyValue, g_newConnState.loginInfo.userId, rtId) Then
                If oACMgr.ErrNumber <> 0 Then
                    Err.Raise(oACMgr.ErrNumber, , oACMgr.ErrDescription)
                End If
                ' An empty rtId raises 61004 without the key, while a found but refused template
                ' raises 62101 naming keyValue.
                If String.IsNullOrEmpty(rtId) Then
                    RaiseError(61004, NameOf(NewWordReport))
                Else
                    RaiseError(62101, NameOf(NewWordReport), keyValue)
                End If
            End If

            Dim dlg As New EsXlUI.frmDgn_CreateWord
            ' The dialog receives the Word parameters that AddWordParam queued in m_oCVbaPub.
            dlg.ShowAndReturn(rtId, m_oCVbaPub.WordParam())

            Return True
        Catch ex As Exception
            EchoError(AppInstance.ExcelAppHwnd, -1, ex.Message, NameOf(NewWordReport), True, False)
            Return False
        Finally
            ' Runs on success and on failure alike, so queued init data never outlives a single
            ' NewWordReport call.
            If m_oCVbaPub.m_bHasInitData Then
                m_oCVbaPub.Clear()
            End If
        End Try
    End Function

    ''' <summary>为生成Word表单填写域赋值 </summary>
    Public Sub AddWordParam(ByVal paramName As String, ByVal v As Object)
        ' Errors are echoed to the user and not rethrown, so a calling macro keeps running.
        Try
            m_oCVbaPub.SetWordParam(paramName, v)
        Catch ex As Exception
            EchoError(AppInstance.ExcelAppHwnd, -1, ex.Message, NameOf(AddWordParam), True, False)
        End Try
    End Sub

    Public Sub AddInitData(ByVal destFieldName As String, ByVal srcField As Object, Optional ByVal isValue As Boolean = True)
        Try
            ' Binds the queued pairs to the active book's template and tables, so an active book
            ' is required; without one, the resulting exception is caught and echoed.
            m_oCVbaPub.InitRt(m_oActBook.RtId, m_oActBook.Tables)
            ' srcField is converted with CStr before being queued; isValue is passed through with
            ' the pair.
            m_oCVbaPub.PushFldsPair(destFieldName, CStr(srcField), isValue)
        Catch ex As Exception
            EchoError(AppInstance.ExcelAppHwnd, -1, ex.Message, NameOf(AddInitData), True, False)
        End Try
    End Sub

    Public Sub AddInitData(ByVal rtId As String, ByVal destFieldName As String, ByVal srcField As Object, Optional ByVal isValue As Boolean = True)
        Try
            ' Takes the template id explicitly and passes no tables, for queuing data without an
            ' active book.
            m_oCVbaPub.InitRt(rtId, Nothing)
            m_oCVbaPub.PushFldsPair(destFieldName, CStr(srcField), isValue)
        Catch ex As Exception
            EchoError(AppInstance.ExcelAppHwnd, -1, ex.Message, NameOf(AddInitData), True, False)
        End Try
    End Sub

    ''' <summary>
    ''' 执行指定的调整公式
    ''' </summary>
    ''' <param name="uRuleNames"></param>
    ''' <returns></returns>
    Public Function ExecUpdate(ByVal uRuleNames As String) As Boolean
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then
            Return False
        End If
        Dim oXlCaseBk As XlCaseBook = DirectCast(m_oActBook, XlCaseBook)
        ' Names are split on commas with empty entries dropped, so "A,,B" yields ["A","B"]; names
        ' that match no rule are ignored.
        Dim nameList = New List(Of String)(uRuleNames.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries))
        Dim idList = New List(Of String)
        ' Matches rules by name but collects their ids without duplicates. For example, if two
        ' rules are both named A with ids 7 and 9, both 7 and 9 are applied; if a rule with id 7
        ' appears twice, it is applied once.
        For Each rule As cRuleBase In oXlCaseBk.AllRules
            If nameList.Contains(rule.RuleName) AndAlso Not idList.Contains(rule.RuleId) Then
                idList.Add(rule.RuleId)
            End If
        Next
        ' The ids are joined back into a comma list; when nothing matched, an empty string is
        ' passed. Rule_Apply's result is returned without triggering an auto-save, unlike
        ' ExecQuery.
        Return oXlCaseBk.Rule_Apply(String.Join(",", idList), False, True, False, Nothing, Nothing, "", Nothing, "", True)
    End Function

    ''' <summary>执行行插入
    ''' </summary>
    ''' <param name="flag">0-普通行；2-NS横表；3-NS竖表</param>
    ''' <param name="shIdx">表单编号（默认1；跨表的时候需要传递不同值）</param>
    ''' <param name="base">插入的起始行</param>
    ''' <param name="num">插入的数量</param>
    Public Sub InsertRow(ByVal flag As Integer, ByVal shIdx As Integer, ByVal base As Integer, ByVal num As Integer)
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
        Dim oXlCaseBk As XlCaseBook = DirectCast(m_oActBook, XlCaseBook)
        ' flag, shIdx, base and num are passed in the order received; the remaining arguments are
        ' fixed values.
        oXlCaseBk.InsertRow(flag, shIdx, base, num, Nothing, 0, False, False, True, False)
    End Sub
    Public Sub DeleteRC(ByVal flag As Integer, ByVal shIdx As Integer, ByVal base As Integer, ByVal num As Integer)
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
        Dim oXlCaseBk As XlCaseBook = DirectCast(m_oActBook, XlCaseBook)
        ' The book's DeleteRC takes base and num before shIdx, which is a different argument order
        ' from InsertRow.
        oXlCaseBk.DeleteRC(flag, base, num, Nothing, shIdx, True, False)
    End Sub

    '获取锁单状态
    Public Function GetLockState() As Boolean
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then Return False
        Dim oXlCaseBk As XlCaseBook = DirectCast(m_oActBook, XlCaseBook)
        ' A fresh repository is connected on each call; its error state is not checked after
        ' CheckState.
        Dim oRepCaseRepo As New cRepCaseRepo
        oRepCaseRepo.Connect(g_newConnState, "", "")
        Dim bLock As Boolean = False
        Dim needchk As Boolean = False
        Dim varData As String = ""
        Dim cnt As Integer = 0
        ' varData and needchk fill several output slots at once as throwaway targets; only bLock
        ' is read afterwards.
        oRepCaseRepo.CheckState(oXlCaseBk.RcId, varData, varData, needchk, varData, varData, bLock, needchk, cnt)
        Return bLock
    End Function

    Public Function GetFieldAddress(ByVal fieldname As String, Optional ByRef address As String = "", Optional ByRef r1 As Integer = -1, Optional ByRef c1 As Integer = -1, Optional ByRef r2 As Integer = -1, Optional ByRef c2 As Integer = -1, Optional ByRef sheetId As Integer = -1) As Boolean
        ' Accepts any ES book type above zero, not only case books; template books keep the raw
        ' field coordinates.
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <= 0 Then
            Return False
        End If
        Dim sampleTable As ESRtTable = Nothing
        ' GetFldObj also returns the table holding the field in sampleTable, which the case-book
        ' mapping below needs.
        Dim rtField As ESRtField = m_oCVbaPub.GetFldObj(fieldname, m_oActBook.Tables, sampleTable)
        If rtField Is Nothing Then
            Return False
        End If

        ' These coordinates come from the field definition and are what non-case books report.
        With rtField
            r1 = .Rf
            c1 = .Cf
            r2 = .Rt
            c2 = .Ct
            sheetId = .SheetId
        End With

        ' For case books the field is mapped to its Excel field, and GetRngInfo overwrites r1, c1,
        ' r2 and c2 with that range's bounds.
        If m_oActBook.BookType = CESEnum_BookType.BkCase Then
            Dim caseBk As XlCaseBook = DirectCast(m_oActBook, XlCaseBook), esf2xlf As XlField
            esf2xlf = m_oCVbaPub.ESF2XLF(rtField, sampleTable, caseBk.XlTables)
            If esf2xlf Is Nothing Then
                Return False  '出错
            Else
                Call esf2xlf.Rng.GetRngInfo(r1, c1, r2, c2, 0)
            End If
        End If
        ' Built as a two-part range even for a single cell, so r1 = r2 = 3 with c1 = c2 gives
        ' ColCombiner(c1) & "3:" & ColCombiner(c1) & "3".
        address = ColCombiner(c1) & r1 & ":" & ColCombiner(c2) & r2
        Return True
    End Function

    Public Sub OnPasteVOnly()
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
        Dim oXlcase As XlCaseBook = DirectCast(m_oActBook, XlCaseBook)
        oXlcase.PasteVOnly()
    End Sub

#Region "菜单事件"

    Public Sub ButonClick(ByVal id As CESEnum_MenuPara, Optional ByVal tmpName As String = "", Optional ByVal nodeType As Integer = 0)
        Dim bDlgAlert As Boolean = False
        Try
            ' The value returned when alerts are switched off is kept, and Finally switches them
            ' back on only when that value is True.
            bDlgAlert = g_oOperator.DisplayAlerts(False)
            ' Ids not listed here fall through with no action and no message.
            Select Case id
                Case CESEnum_MenuPara.Logout       '退出登录
                    ' Logout, template opening and the work bench are handled by the late-bound
                    ' shared operator rather than by this class.
                    m_oFenvaVexOperator.LoginOut()
                Case CESEnum_MenuPara.TmpNew                   '新建模板
                    TmpNew(0)
                Case CESEnum_MenuPara.TmpOpen                       '打开模板
                    m_oFenvaVexOperator.ShowDesignTmp()
                Case CESEnum_MenuPara.MyWork
                    m_oFenvaVexOperator.WorkBench(tmpName, nodeType)
                Case CESEnum_MenuPara.FillSelect          '新建采集
                    CaseNew()
                Case CESEnum_MenuPara.FldSingle                   '定义单元
                    DefineFlds(True)
                Case CESEnum_MenuPara.FldMulti                    '选择区域
                    DefineFlds(False)
                Case CESEnum_MenuPara.TmpProp          '表单模板属性
                    TmpProp(0)
                Case CESEnum_MenuPara.TmpAuth
                    TmpProp(2)
                Case CESEnum_MenuPara.Table               '定义表
                    DefineTables(False)
                Case CESEnum_MenuPara.Rule            '计算公式
                    ShowRules()
                Case CESEnum_MenuPara.OperationGroup              '操作组菜单
                    ShowOperationGroup()
                Case CESEnum_MenuPara.Workflow
                    ShowWorkFlow()
                Case CESEnum_MenuPara.WorkflowRemove
                    RemoveWorkFlow()
                Case CESEnum_MenuPara.ApplyRule    '运算规则
                    Rule_Apply()
                Case CESEnum_MenuPara.FillInsRow
                    InsertRC(CESEnum_TabStyle.RowTab)
                Case CESEnum_MenuPara.FillDelRow
                    DeleteRC(CESEnum_TabStyle.RowTab)
                Case CESEnum_MenuPara.FillInsColumn
                    InsertRC(CESEnum_TabStyle.colTab)
                Case CESEnum_MenuPara.FillDelColumn
                    DeleteRC(CESEnum_TabStyle.colTab)
                Case CESEnum_MenuPara.FillTempSave
                    ' Temporary save and normal save both go through CaseSave_; the only
                    ' difference is the third argument, True here and False for CaseSave.
                    CaseSave_(False, True, True, True, False, False)
                Case CESEnum_MenuPara.FillUntreadWI                    '退回
                    ReturnWi()
                Case CESEnum_MenuPara.FillPicture            '附加图片
                    CaseAddPic_()
                Case CESEnum_MenuPara.FillLink             '添加超链接
                    CaseAddLink_()
                Case CESEnum_MenuPara.FillDate              '弹出日期选择窗体
                    CasePopDate_()
                Case CESEnum_MenuPara.FillPopup                '自动创建数据录入菜单
                    CasePopStd_("", False)
                Case CESEnum_MenuPara.FillPrevPage
                    PrevPage()
                Case CESEnum_MenuPara.FillNextPage
                    NextPage()
                Case CESEnum_MenuPara.FillPrint
                    CasePrint(False)
                Case CESEnum_MenuPara.Print                 'Excel's own print
                    PrintReport(True)
                Case CESEnum_MenuPara.CaseSave
                    CaseSave_(False, True, False, True, False, False)
                Case CESEnum_MenuPara.CaseSaveAs
                    CaseSaveAs()
                Case CESEnum_MenuPara.FillMerge
                    FillMerge()
                Case CESEnum_MenuPara.FillUnMerge
                    FillUnMerge()
                Case CESEnum_MenuPara.PrtProp
                    Print_ShowPropSetup("", -1)
                Case CESEnum_MenuPara.FillLinkSaveAs
                    CaseLinkSaveAs()
                Case CESEnum_MenuPara.FillRelatedDocs
                    CaseRelaDocs()
                Case CESEnum_MenuPara.ShowPic
                    ShowPic()
                Case CESEnum_MenuPara.GatherFingerprint             '收集指纹
                    GatherFpTmp()
                Case CESEnum_MenuPara.SaveLocal                  '保存到本地
                    SaveLocal("")
                Case CESEnum_MenuPara.CaseEdit
                    CaseEdit()
                Case CESEnum_MenuPara.CaseRedo          '重新编辑
                    CaseRedo()
                Case CESEnum_MenuPara.DeletePic              '删除图片
                    DeletePic()
                Case CESEnum_MenuPara.CaseCopyNew       '拷贝
                    CaseCopyNew(False)
                Case CESEnum_MenuPara.Unprotect               '解除保护
                    ' The confirmation message appears only when UnProtectBook returns True.
                    Dim bMsg As Boolean = UnProtectBook("", True)
                    If bMsg Then EchoMsg(LoadResString("28635", "已解除保护"))   '已解除保护
                Case CESEnum_MenuPara.AttachAction      '手工挂接操作与公式
                    AttachAction()
                ' Shares its handler with AttachAction, so both menu ids behave the same.
                Case CESEnum_MenuPara.AttachActionFld    '挂接按钮
                    AttachAction()
                Case CESEnum_MenuPara.AllActions     '<All Actions>
                    ShowAllActions()
                Case CESEnum_MenuPara.FldProp    '字段属性
                    DefineTables(True)
            End Select

        Catch ex As Exception
            ' Any failure in a handler is shown to the user with no caller name; the alert
            ' restoration in Finally still runs.
            EchoError(AppInstance.ExcelAppHwnd, -1, ex.Message, "", True, False)
        Finally
            If bDlgAlert Then
                g_oOperator.DisplayAlerts(True)
            End If
        End Try

    End Sub


#End Region

    Public Sub CloseExcel()
        ' Books are removed and the connection dropped before the shared operator closes Excel, so
        ' that cleanup runs while Excel is still available.
        RemoveBooks()
        Disconnect()
        m_oFenvaVexOperator.CloseExcel()
    End Sub

    ''' <summary>
    ''' 根据某个模板新建一个采集文档
    ''' </summary>
    ''' <param name="rtId">模板ID</param>
    ''' <param name="rtName">模板名称</param>
    ''' <param name="recent"></param>
    Public Sub NewCase(ByVal rtId As String, ByVal rtName As String, ByVal recent As Boolean)
        ' Convenience overload that supplies no previous book, no sample ACL and fixed defaults
        ' for the other arguments.
        NewCase(rtId, rtName, False, "", False, False, "", Nothing, -1, recent, Nothing)

    End Sub
#End Region

#Region "责任编辑"
    ''' <summary>
    ''' 责任编辑窗体选择模板后,打开该模板
    ''' </summary>
    ''' <param name="rtId"></param>
    ''' <param name="rtName"></param>
    ''' <remarks></remarks>
    Public Sub OpenTmp(ByVal rtId As String, ByVal rtName As String)
        Dim authMsg As String
        Dim userNames As String = ""
        ' Before the template opens, the user is warned about forms from this template that are
        ' still checked out, and can cancel.
        Dim bHas As Boolean = TmpHasCheckoutRC(rtId, userNames)
        If bHas Then
            authMsg = LoadResString("R61206", "有用户正在填报此模板的表单，修改模板可能会造成该用户填报的数据错误，是否继续？")
            authMsg = authMsg & LoadResString("R29455", "填报人为:") & userNames
            ' Choosing No stops here and TmpOpen_ is not called; any other answer continues.
            If EchoMsg(authMsg, MessageBoxButtons.YesNo).Equals(DialogResult.No) Then
                Exit Sub
            End If
        End If
        TmpOpen_(rtId, rtName, "", False, False)
    End Sub

#End Region

#Region "新增接口"
    Private Function TmpHasCheckoutRC(ByVal rtId As String, ByRef userNames As String) As Boolean
        Dim oRepCaseRepo As New cRepCaseRepo
        oRepCaseRepo.Connect(g_newConnState, "", "")
        Dim bHas As Boolean = oRepCaseRepo.HasCheckoutRC(rtId, userNames)
        ' On a repository error the error is echoed and False is returned, so OpenTmp goes on to
        ' open the template without a warning.
        If oRepCaseRepo.ErrNumber <> 0 Then
            EchoError(oRepCaseRepo.ErrNumber, oRepCaseRepo.ErrDescription, "", True, 0)
            Return False
        End If
        Return bHas
    End Function
#End Region

#Region "监听"

    Public Function CheckBookOpen() As Boolean
        Dim bRet As Boolean = False
        If m_oBooks Is Nothing Then Return bRet
        Dim nBok As Integer = m_oBooks.Count
        ' m_oBooks is walked from index 1, which treats it as a one-based collection.
        For i As Integer = 1 To nBok
            ' Only the first book with a positive BookType is inspected, because Exit For runs
            ' whether or not its file exists. For example, with books of type 0, then type 2 whose
            ' file is missing, then type 1 whose file exists, the result is False.
            If m_oBooks.Item(i).BookType > 0 Then
                If g_oOperator.XlFileExists(m_oBooks.Item(i).FullName) Then
                    bRet = True
                End If
                Exit For
            End If
        Next i
        Return bRet
    End Function
#End Region

End Class
