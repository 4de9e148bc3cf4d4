' Opens, registers and captions workbooks for templates and cases inside the Excel or WPS host,
' and stores a template's pictures and sheet info in the local database. TmpNew and TmpOpen_ check
' a template out through cTmpRepo. RegNewBook then builds the book object through RegNewBook_ and
' BookNew_, opens the file and adds it to m_oBooks. Afterwards TmpOpen_ either saves sheet info
' for a new template or syncs field ranges for an existing one. m_oActBook is the shared state:
' BookNew_ sets it, and the later steps and ShowPic read it. TmpOpen_ turns off events, screen
' refresh and EnableExcel while opening, and its Finally block turns each back on only if this
' call turned it off.
Imports ESBasic
Imports ESBasic.Helpers
Imports ESBasic.Security
Imports ESCloudSDK
Imports ESCloudSDK.MailApi
Imports ESBasic.ObjectManagement
Imports ESBasic.Parallel
Imports ESBasic.ObjectManagement.Managers
Imports ESCloudService.OpPack
Imports ESCloudService.OpActivity
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports ESCloudMinSDK
Imports ESCloudMinSDK.UserApi
Imports ESCloudMinSDK.DocApi
Imports ESCloudMinSDK.LoginApi
Imports ESCloudMinSDK.MailApi
Imports ESCloudMinSDK.Helper
Imports ESCloudMinSDK.Base
Imports ESBasic.ApiSDK
Imports ESCloudService

Partial Public Class ESXlMain

    ''' <summary>
    ''' Reads the picture list of the template folder through getTmpPics and gives each picture a
    ''' new number from the Ys_Pic system id. It records each picture in local ES_TmpPic, renames
    ''' its bmp file to that number, and at the end sends the whole old-to-new mapping to
    ''' ChangePicNames. mData has 8 rows per picture: 0 to 6 feed sh, r, c, l, t, h and w, and row 7
    ''' is used only in the mapping string.
    ''' </summary>
    Private Sub TmpSave_TmpPic(ByVal rtId As String, ByVal tmpPath As String)
        Dim i As Integer
        ' getTmpPics fills nRows with the last column index of mData, so -1 means no pictures and
        ' the picture count is nRows + 1.
        Dim nRows As Integer = -1
        Const nCols As Integer = 8
        Dim mData(nCols - 1, 0) As Object

        Dim lRow As Integer
        Dim oPicRow As CLDBCommon.cESParams
        Dim oParam As CLDBCommon.cESParams

        Dim strPicPath As String
        Dim strPicNoList As String

        Dim rValue As String = ""
        Dim size As Integer = 0

        Dim dba As CLDBCommon.IDBAccessor
        Dim dbaLocal As CLDBCommon.IDBAccessor

        Dim strPicFileName As String

        oPicRow = New CLDBCommon.cESParams
        oParam = New CLDBCommon.cESParams
        dba = DBHelper.CreateDba(g_newConnState)
        dbaLocal = DBHelper.CreateDba2Local(g_oEMnew.localConn)
        DBHelper.SetCol(oParam, "RtId", rtId)
        Try
            ' On a failure here the routine leaves at once, and the stored local rows are kept.
            g_oOperator.getTmpPics(tmpPath, mData, nRows)
        Catch ex As Exception
            Exit Sub

        End Try
        ' Local rows for this RtId are cleared after the pictures are read. A re-save replaces
        ' them, and a template with no pictures ends with none.
        dbaLocal.ExecSql("delete from ES_TmpPic where RtId=?", oParam)
        If nRows < 0 Then Exit Sub

        strPicPath = ""
        strPicNoList = ""
        ' Reserves nRows + 1 consecutive ids in one call: lRow is the first number, rValue the
        ' prefix and size the digit width used for every name below.
        lRow = DBHelper.GetSysId_ns(dba, CESEnum_SysId.Ys_Pic, nRows + 1, rValue, size)
        For i = 0 To nRows
            ' With rValue "P", lRow 41 and size 5, picture i = 2 gets "P" + Format(43, "00000") =
            ' "P00043".
            strPicFileName = rValue + Format(lRow + i, StrDup(size, "0"))
            oPicRow.Clear()
            DBHelper.SetCol(oPicRow, "PicNo", strPicFileName)
            DBHelper.SetCol(oPicRow, "RtId", rtId)
            DBHelper.SetCol(oPicRow, "filetype", ".bmp")
            DBHelper.SetCol(oPicRow, "h", mData(5, i), CLDBCommon.ESDataTypes.ESDtDouble)
            DBHelper.SetCol(oPicRow, "w", mData(6, i), CLDBCommon.ESDataTypes.ESDtDouble)
            DBHelper.SetCol(oPicRow, "l", mData(3, i), CLDBCommon.ESDataTypes.ESDtDouble)
            DBHelper.SetCol(oPicRow, "t", mData(4, i), CLDBCommon.ESDataTypes.ESDtDouble)
            DBHelper.SetCol(oPicRow, "sh", mData(0, i), CLDBCommon.ESDataTypes.ESDtInt)
            DBHelper.SetCol(oPicRow, "r", mData(1, i), CLDBCommon.ESDataTypes.ESDtInt)
            DBHelper.SetCol(oPicRow, "c", mData(2, i), CLDBCommon.ESDataTypes.ESDtInt)
            DBHelper.SetCol(oPicRow, "isNew", 0, CLDBCommon.ESDataTypes.ESDtInt)
            DBHelper.SetCol(oPicRow, "useType", 1, CLDBCommon.ESDataTypes.ESDtInt)
            dbaLocal.InsertTable("ES_TmpPic", oPicRow)
            ' Copying and then deleting renames pic_sh_r_c.bmp to the numbered name. An IO error
            ' here leaves the routine with the earlier rows already inserted and ChangePicNames
            ' not called.
            My.Computer.FileSystem.CopyFile(tmpPath + "/pic_" & mData(0, i) & "_" & mData(1, i) & "_" & mData(2, i) & ".bmp", tmpPath + "/" + strPicFileName + ".bmp")
            My.Computer.FileSystem.DeleteFile(tmpPath + "/pic_" & mData(0, i) & "_" & mData(1, i) & "_" & mData(2, i) & ".bmp")
            ' Builds one mapping entry in the form sh_r_c_x:PicNo, where x is mData(7, i); for
            ' example 1_3_2_0:P00043.
            strPicPath = CStr(mData(0, i)) & "_" & CStr(mData(1, i)) & "_" & CStr(mData(2, i)) & "_" & CStr(mData(7, i)) & ":" & strPicFileName
            PubFunc.AppItemToList(strPicPath, strPicNoList)
        Next
        ' Called once after the loop with the full list, so every renamed picture is passed in a
        ' single call.
        g_oOperator.ChangePicNames(strPicNoList)
    End Sub

    ''' <summary>
    ''' Runs only when the active book is a template. It refreshes the template table, passing True
    ''' when rttId is not 0, then retries AfterDefFlds until it succeeds or the user stops.
    ''' LoadTmpActions runs in both cases.
    ''' </summary>
    Private Sub SyncFldRng_2_book(Optional ByVal rttId As Integer = 0)
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkTmp Then Return
        Dim oTmpBook As XlTmpBook
        oTmpBook = m_oActBook
        g_oEMnew.refreshTmpTable(oTmpBook.RtId, rttId <> 0)
        Dim SubStr As String = ""
        Dim flag As Boolean = False
        ' Each failure asks the user, with No as the default, whether to open the table manager.
        ' The loop repeats only when flag is True after ShowTables, so answering No, or a flag
        ' left False, ends it with the field ranges still unset.
        Do While Not oTmpBook.AfterDefFlds(rttId)
            flag = False
            If EchoQuestionInExcel(ResourceControl.GetErrMsg(ResourceControl.LoadResString(24545, "往模板设置字段区域时出错，@， 要打开管理数据表进行修改么？"), oTmpBook.ErrDescription), Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                ShowTables(oTmpBook.RtId, SubStr, flag)
            End If
            If Not flag Then
                Exit Do
            End If
        Loop
        oTmpBook.LoadTmpActions()
    End Sub
    ''' <summary>
    ''' m_bShowDialog is True only while the new-template dialog is up. An empty rtId from the
    ''' dialog ends here with nothing opened. Otherwise the value returned in showxml is passed to
    ''' TmpOpen_ as its file name, with isNew True.
    ''' </summary>
    Public Sub TmpNew(Optional ByVal classId As Integer = 0)
        Dim rtId As String = ""
        Dim tmpName As String = ""
        Dim showxml As String = ""

        m_bShowDialog = True
        AppInstance.Active(0)
        EsXlUI.CMControl.TmpNew("Sheet1", rtId, tmpName, showxml, AppInstance.XlFileFormat, classId)
        m_bShowDialog = False
        If rtId = "" Then Exit Sub

        AppInstance.Active(0)
        TmpOpen_(rtId, tmpName, showxml, True)
    End Sub

    ''' <summary>
    ''' isNew表示是否是新建的模板，不是创建案例
    ''' </summary>
    Friend Sub TmpOpen_(ByVal rtId As String, Optional ByVal rtName As String = "", Optional ByVal fileName As String = "", Optional ByVal isNew As Boolean = False, Optional ByVal recent As Boolean = True)
        ' These flags record which host settings this call turned off, so Finally restores only
        ' those. ac stays 0 when the routine leaves before reading the opening window handle, and
        ' Finally passes it to AppInstance.Active either way.
        Dim needRestoreScrfresh As Boolean = False
        Dim needRestoreEvent As Boolean = False
        Dim ac As Integer = 0
        Dim needRestoreEE As Boolean = False

        Try
            Dim oRepo As New cTmpRepo
            oRepo.Connect(g_newConnState)

            Dim newFileFormat As Integer = AppInstance.XlFileFormat
            ' CheckOut receives the inverse of isNew as its third argument. A False result shows
            ' the error and exits, while True with a nonzero ErrNumber only shows it and goes on.
            ' Exit Sub inside this Try still runs Finally.
            If Not oRepo.CheckOut(rtId, rtName, Not isNew, DBHelper.GetKKWkDir(g_newConnState), fileName, newFileFormat) Then
                ErrorControl.EchoError(AppInstance.ExcelAppHwnd(), oRepo.ErrNumber, oRepo.ErrDescription, "Open Tmp")
                Exit Sub
            ElseIf oRepo.ErrNumber <> 0 Then
                ErrorControl.EchoError(AppInstance.ExcelAppHwnd(), oRepo.ErrNumber, oRepo.ErrDescription, "Open Tmp")
            End If

            goUser.AddRecentTmp(Enum_URecType.Tmp, rtId, rtName)
            UpdateGlobalVariable()
            If recent Then
                g_oOperator.createTmpRecent(goUser.RecentDgnTmps)
            End If

            ' An empty fileName marks the book as a new file for RegNewBook.
            Dim isNewFile As Boolean = (fileName = "")
            needRestoreEvent = g_oOperator.EnableEvent(False)
            ' Events are already off at this point. A failed registration exits, and Finally turns
            ' the events back on.
            If Not Me.RegNewBook(CESEnum_BookType.BkTmp, fileName, rtId, rtName, isNewFile, , , isNew, , , , , , , , , , newFileFormat, , True) Then
                Exit Sub
            End If
            needRestoreEE = g_oOperator.EnableExcel(False)
            Dim caption As String = BookCaption_(CESEnum_BookType.BkTmp, rtName)
            ac = AppInstance.ExcelAppHwndAtOpening
            Try
                ' Errors from SetNewHwndInExcel2013 are swallowed, so opening goes on without it.
                m_oFenvaVexOperator.SetNewHwndInExcel2013(ac)
            Catch ex As Exception
            End Try
            g_oOperator.SetWinCaption(caption)
            ActiveActBook()
            If Not isNew Then
                BeginShowMsg(ResourceControl.LoadResString("R24592", "正在打开模板，请稍候 ......"))
            End If
            needRestoreScrfresh = g_oOperator.screenRefresh(False)
            ' A new template gets its sheet info stored; an existing one has its field ranges
            ' synced and its actions loaded. Errors raised in either land in the Catch below and
            ' are shown with code -4490.
            If isNew Then
                Me.TmpSaveShInfo_()
            Else
                Me.SyncFldRng_2_book()
            End If
        Catch ex As Exception
            ActiveActBook(False)
            ErrorControl.EchoError(ex, -4490, "TmpOpen_", AppInstance.ExcelAppHwnd)
        Finally
            EndShowMsg()
            If needRestoreScrfresh Then g_oOperator.screenRefresh(True)
            If needRestoreEvent Then g_oOperator.EnableEvent(True)
            If needRestoreEE Then g_oOperator.EnableExcel(True)
            AppInstance.Active(ac)
            Try
                m_oFenvaVexOperator.SetNewHwndInExcel2013(0)
            Catch ex As Exception
            End Try

            ' After host state is restored, the workbook named by fileName is activated again if
            ' the host's active workbook has a different name, compared case-insensitively. An
            ' empty fileName skips this step.
            Dim name As String = System.IO.Path.GetFileName(fileName)
            Dim ss As String = g_oOperator.ActiveWorkbookName()
            If String.IsNullOrEmpty(name) = False Then
                If String.Compare(name, ss, True) <> 0 Then
                    g_oOperator.setActivateWorkBook(name)
                End If
            End If
            If g_oOperator.IsWps Then
                SetForegroundWindowForWPS()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Builds the book object for a template or a case and makes it m_oActBook. A template file
    ''' already in m_oBooks is reused as is, and its properties are not updated. The With block
    ''' needs a book, so callers pass only BkTmp or BkCase. A book with an empty fileName is not
    ''' added to m_oBooks here; RegNewBook adds it after openBook succeeds.
    ''' </summary>
    Private Sub BookNew_(ByVal bkType As CESEnum_BookType, ByVal fileName As String, ByVal rtId As String, ByRef rtName As String, _
                             Optional ByVal isNewFile As Boolean = False, Optional ByVal isNew As Boolean = False, Optional ByVal fileFormat As CESEnum_fileFormat = CESEnum_fileFormat.default, Optional ByVal needRestoreWorkBench As Boolean = False)
        Dim oBook As XlBook = Nothing
        If bkType = CESEnum_BookType.BkTmp Then
            Dim oTmpBook As XlTmpBook
            If m_oBooks.Exists(fileName) Then
                m_oActBook = m_oBooks.Item(fileName)
                Exit Sub
            End If
            oTmpBook = New XlTmpBook
            oBook = oTmpBook
        ElseIf bkType = CESEnum_BookType.BkCase Then
            Dim oCaseBook As XlCaseBook
            oCaseBook = New XlCaseBook
            oBook = oCaseBook
        End If
        With oBook
            .FullName = fileName
            .RtId = rtId
            .Init(g_oEMnew.localConn, g_oOperator)
            .RtName = rtName
            .IsNewFile = isNewFile
            .IsNew = isNew
            .FileFormat = fileFormat
            .NeedRestoreWorkBench = needRestoreWorkBench
        End With
        If Not String.IsNullOrEmpty(fileName) Then
            m_oBooks.Add(oBook)
        End If
        m_oActBook = oBook
    End Sub
    ''' <summary>
    ''' RegNewBook_ prepares m_oActBook first, then the host opens the file from the working
    ''' directory. If opening fails, AfterClose(fileName) is called and False is returned. On
    ''' success, a book not yet in m_oBooks is added, InitOperatorBookProp runs, and case books get
    ''' their shape actions bound.
    ''' </summary>
    Private Function RegNewBook(ByVal bkType As CESEnum_BookType, ByVal fileName As String, ByVal rtId As String, ByRef rtName As String, _
                           Optional ByVal isNewFile As Boolean = False, Optional ByVal kk As String = "", Optional ByVal rcId As String = "", Optional ByVal isNew As Boolean = False, _
                           Optional ByVal wiId As String = "", Optional ByVal wftId As Integer = 0, Optional ByVal wftName As String = "", Optional ByVal piId As String = "", Optional ByVal isReadonly As Boolean = False, _
                           Optional ByVal wiIsTempSaved As Boolean = False, Optional ByVal isFirst As Boolean = False, Optional ByVal logoutAfterCommit As Boolean = False, Optional ByVal saveRetData As Boolean = False, _
                           Optional ByVal fileFormat As CESEnum_fileFormat = CESEnum_fileFormat.default, Optional ByVal isCaxForm As Boolean = False, Optional ByVal needRestoreWorkBench As Boolean = False, Optional ByVal caller As Object = Nothing, Optional ByVal wiIsReadOnly As Boolean = False, Optional bannerId As Integer = -1, Optional canUpd As Boolean = False, Optional canRedo As Boolean = False) As Boolean
        RegNewBook_(bkType, fileName, rtId, rtName, isNewFile, kk, rcId, isNew, _
                          wiId, wftId, wftName, piId, isReadonly, wiIsTempSaved, isFirst, logoutAfterCommit, saveRetData, fileFormat, isCaxForm, needRestoreWorkBench, caller, wiIsReadOnly, bannerId, canUpd, canRedo)
        If Not g_oOperator.openBook(DBHelper.GetKKWkDir(g_newConnState), fileName, bkType) Then
            Me.AfterClose(fileName)
            Return False
        End If
        If String.IsNullOrEmpty(m_oActBook.FullName) Then
            m_oActBook.FullName = fileName
            m_oBooks.Add(m_oActBook)
        End If
        Me.InitOperatorBookProp(bkType)

        If bkType = CESEnum_BookType.BkCase Then
            bindShapeAction()
        End If
        Return True
    End Function
    Private Sub RegNewBook_(ByVal bkType As CESEnum_BookType, ByVal fileName As String, ByVal rtId As String, ByRef rtName As String, _
                              Optional ByVal isNewFile As Boolean = False, Optional ByVal kk As String = "", Optional ByVal rcId As String = "", Optional ByVal isNew As Boolean = False, _
        Optional ByVal wiId As String = "", Optional ByVal wftId As Integer = 0, Optional ByVal wftName As String = "", Optional ByVal piId As String = "", Optional ByVal isReadonly As Boolean = False, _
        Optional ByVal wiIsTempSaved As Boolean = False, Optional ByVal isFirst As Boolean = False, Optional ByVal logoutAfterCommit As Boolean = False, Optional ByVal saveRetData As Boolean = False, _
        Optional ByVal fileFormat As CESEnum_fileFormat = CESEnum_fileFormat.default, Optional ByVal isCaxForm As Boolean = False, Optional ByVal needRestoreWorkBench As Boolean = False, Optional ByVal caller As Object = Nothing, Optional ByVal wiIsReadOnly As Boolean = False, Optional ByVal bannerId As Integer = -1, Optional ByVal canUpd As Boolean = False, Optional ByVal canRedo As Boolean = False)
        ' General books get no book object, and templates stop after BookNew_. Only case books go
        ' on to load the password, tables and access settings.
        If bkType = CESEnum_BookType.BkGeneral Then Exit Sub
        Me.BookNew_(bkType, fileName, rtId, rtName, isNewFile, isNew, fileFormat, needRestoreWorkBench)
        If bkType = CESEnum_BookType.BkTmp Then Exit Sub

        Dim oCaseBook As XlCaseBook
        oCaseBook = m_oActBook

        Dim oTmpSafeRepo As New ESTmpSafeRepo
        Dim oTmpSafe As ESTmpSafe
        Dim allow As Boolean
        Dim oTmpRepo As cTmpRepo
        Dim pwd As String = ""
        Dim oUserPo As ESUserRepo = New ESUserRepo()
        oUserPo.Connect(g_newConnState)

        Dim user = oUserPo.GetOne(g_newConnState.loginInfo.userId)
        ' Users with a LinkId above 0 read the template password through the ESSystem connection;
        ' other users use the default one. A failed GetPwd is raised as an error, which ends the
        ' case setup before any case property is set.
        If user.LinkId > 0 Then
            oTmpSafeRepo.Connect(g_newConnState, "ESSystem")
        Else
            oTmpSafeRepo.Connect(g_newConnState)
        End If

        If Not oTmpSafeRepo.GetPwd(g_newConnState.loginInfo.sesId, pwd) Then
            Err.Raise(oTmpSafeRepo.ErrNumber, , oTmpSafeRepo.ErrDescription)
        End If
        ' The password is kept in the module-level g_sTmpPwd, which every case opening overwrites.
        ModESClient.g_sTmpPwd = pwd

        With oCaseBook
            .KK = kk
            .RcId = rcId
            .WiId = wiId
            .WftId = wftId
            .WftName = wftName
            .PiId = piId
            .IsReadonly = isReadonly
            .WiIsTempSaved = wiIsTempSaved
            .IsFirst = isFirst
            .LogoutAfterCommit = logoutAfterCommit
            .SaveRetData = saveRetData
            .IsCaxForm = isCaxForm
            .WiIsReadOnly = wiIsReadOnly
            .BannerId = bannerId
            ' rtName is ByRef, so a name read from the book here also goes back to the caller.
            If rtName.Length = 0 Then
                rtName = .GetRtName()
            End If
            .RtName = rtName
            ' The init calls that follow run only after the tables load; a failure is raised with
            ' the book's own error number and text.
            If Not .InitTables_() Then
                Err.Raise(oCaseBook.ErrNumber, , oCaseBook.ErrDescription)
            End If
            .InitForRule()
            .InitTmpProp()
            .InitOpGrps()
            .GetAcl()
            .m_oCaxCaller = caller
            .CanUpd = canUpd
            .CanRedo = canRedo
        End With
        ''如果是正在使用的案例，则看tmpSafe表是否允许解密
        If oCaseBook.TmpProp.ProtectType <> CESEnum_ProtectType.None Then
            oTmpSafe = oTmpSafeRepo.GetOne()
            allow = oTmpSafe.AllowUnprotect
            If allow = True Then
                oTmpRepo = New cTmpRepo
                oTmpRepo.Connect(g_newConnState)
                oTmpRepo.GetDesigners(oCaseBook.Tmp, oCaseBook.Tmp.Name)
                oCaseBook.CanUnprotect = PubFunc.ItemExists(g_newConnState.loginInfo.userId, oCaseBook.Tmp.DesignerIds)
            End If


        End If

    End Sub
    ''' <summary>
    ''' Works only on template books. It reads the sheet XML from the host and stores it under the
    ''' template id, and a failure is raised as an error to the caller.
    ''' </summary>
    Private Sub TmpSaveShInfo_()
        If m_oActBook.BookType <> CESEnum_BookType.BkTmp Then Exit Sub

        Dim strXml As String
        Dim rtId As String

        strXml = g_oOperator.GetShXml()

        rtId = m_oActBook.RtId
        If Not g_oEMnew.TmpInitSheetInfo(rtId, strXml) Then
            Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
        End If

    End Sub

    ''' <summary>
    ''' Case captions are picked by precedence: read-only first, then isNewcase, then hasWi or not.
    ''' The lock note goes only with read-only, and the wftName only with hasWi. Book types other
    ''' than templates and cases get an empty caption.
    ''' </summary>
    Private Function BookCaption_(ByVal bkType As CESEnum_BookType, ByVal rtName As String, Optional ByVal isReadOnly As Boolean = False, Optional ByVal isNewcase As Boolean = False, Optional ByVal hasWi As Boolean = False, Optional ByVal enableShareDoc As Boolean = False, Optional ByVal isLocked As Boolean = False, Optional ByVal wftName As String = "") As String
        Dim res As String
        If bkType = CESEnum_BookType.BkTmp Then
            res = ResourceControl.LoadResString("R24515") + rtName
        ElseIf bkType = CESEnum_BookType.BkCase Then
            If isReadOnly Then
                res = ResourceControl.LoadResString("R24516") + rtName
                If isLocked Then
                    res = res & " (" & ResourceControl.LoadResString(27550, "锁定") & ")"
                End If
            ElseIf isNewcase Then
                res = ResourceControl.LoadResString("R24517") + rtName
            Else
                If hasWi Then
                    res = ResourceControl.LoadResString("R24518") + rtName
                    If Not String.IsNullOrEmpty(wftName) Then
                        res = res & " (" & wftName & ")"
                    End If
                Else
                    res = ResourceControl.LoadResString("R24519") + rtName
                End If
            End If
        Else
            res = ""
        End If

        ' WPS captions have slashes and backslashes replaced by spaces, so A/B becomes "A B".
        ' Under WPS the shared suffix also loses its leading space.
        If g_oOperator.IsWps Then
            res = res.Replace("/", " ").Replace("\", " ")
        End If

        If enableShareDoc Then
            res += IIf(g_oOperator.IsWps, ResourceControl.LoadResString(28636, " (共享)").TrimStart(), ResourceControl.LoadResString(28636, " (共享)"))
        End If
        BookCaption_ = res
    End Function

    ''' <summary>
    ''' Opens the picture of the active case field when that field is a visible tmpPic control. The
    ''' checks before On Error run without the handler. Later errors are shown under showPic and
    ''' then end at Exit_Handle.
    ''' </summary>
    Private Sub ShowPic()
        If m_oActBook Is Nothing Then Exit Sub
        If m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
        On Error GoTo Err_Handle
        Dim oCaseBook As XlCaseBook
        oCaseBook = m_oActBook
        If oCaseBook.ActF Is Nothing Then Exit Sub
        Dim oFld As XlField
        oFld = oCaseBook.ActF
        If oFld.isHidden Then Exit Sub
        If oFld.CtlType = CESEnum_CtrlType.tmpPic Then
            Dim picPath As String
            picPath = oCaseBook.GetPicPath(g_oEMnew)
            If picPath = "" Then Exit Sub

            If picPath <> "" Then g_oOperator.shellDoc(picPath)
        End If

Exit_Handle:
        On Error Resume Next
        oCaseBook = Nothing
        oFld = Nothing
        Exit Sub
Err_Handle:
        ErrorControl.EchoError(Err.Number, Err.Description, "showPic")
        Resume Exit_Handle
    End Sub

End Class
