' Saves the active case workbook, optionally submits it along its workflow, and then decides what
' follows: closing it, re-checking its lock state, opening the next case, opening linked cases,
' resaving other records, printing, or logging out. CaseSave_ drives this path and calls the
' helpers below it. On success, early exits and errors alike, control ends at LExit, which
' releases the shared-edit save, hides the progress message, drops the big table and handles
' command-line logout and CAX close notification. The quick-open, resave and next-case helpers run
' only after a save has succeeded, using ids returned by Save or DoNextWi.
Imports System.Resources
Imports System.Threading
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports ADODB
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports PubDelegate
Imports PubFunc
Imports PubCDBFunc
Imports ESBasic
Imports ESBasic.Class1
Imports ESBasic.Config
Imports ESBasic.Constants
Imports ESBasic.CurrentPath
Imports ESBasic.EnumDescConverter
Imports ESBasic.Helpers
Imports ESBasic.Logger
Imports ESBasic.SqliteHelper
Imports ESBasic.Security.Des
Imports ESBasic.StringTranslater
Imports ESBasic.TimeAndTimer.ESTimer
Imports ESBasic.Zip
Imports ESCDP.CDDimension
Imports ESCDP
Imports ESCDP.coDDimension
Imports ESCDP.cotblStyle
Imports ESMetadata
Imports ESMetadata.MdCommand
Imports ESMetadata.CESEnum_Metadata
Imports ESMetadata.cMdTblStyle
Imports ESMetadata.cMetadata
Imports ESMetadata.cMdTable
Imports ESMetadata.cRelation
Imports ESUDS
Imports EsXlUI.CMControl
Imports EsXlUI.CESEnum_SaveChoice
Imports EsXlUI.CESEnum_Sheet_ShowType
Imports EsXlUI.CESEnum_IMesop
Imports EsXlUI.CESEnum_Layout
Imports ESRef

'=========================================================
'CLASS : ESXlMain
'purpose : 表格入口类.包含用户登陆，表格数据处理。主要有关函数有：
'1 	用户按表单顺序操作 UserLoginout,UserLogin,GetCase，SaveCase ,PostCase, RejectCase
'2 	Create基本数据 Create_
'3  转入/出数据 RunImpEx_, RunImpEx2Tbls
'=========================================================
Partial Public Class ESXlMain
#Region "INI"

#End Region

#Region "表单过程函数"
    ''' <summary>
    ''' Returns True when the save path finishes or the book is closed without saving. Returns False
    ''' when there is no active book, when the active book is not a case book, or on an error the
    ''' handler caught. The parameters shape the run: temporary skips the workflow steps, the
    ''' prompts and the checkout; bResave skips printing, the next-case prompts and the completion
    ''' message; cancel comes back True when the run is aborted or fails.
    ''' </summary>
    Private Function CaseSave_(Optional ByVal thenClose As Boolean = False, Optional ByVal saveChoice As Boolean = True, Optional ByVal temporary As Boolean = False, Optional ByVal askfillNext As Boolean = True, Optional ByVal bResave As Boolean = False, Optional ByRef cancel As Boolean = False) As Boolean
        Dim sLocalFileName As String = ""

        Dim bClosed As Boolean
        Dim nextWftsUsers1 As String = ""
        Dim bTmpSave As Boolean
        Dim bShowMsg As Boolean

        Dim nextOpenRcIds As String
        Dim nextOpenWiIds As String

        Dim bCloseNext As Boolean
        Dim bLogout As Boolean
        Dim bOpenNext As Boolean
        Dim bQuickNext As Boolean
        Dim bCommited As Boolean
        Dim bWfCommit As Boolean
        Dim bCaxBookClosed As Boolean
        Dim isLatestVer As Boolean

        Dim theUpdStackPtr As Integer

        Dim saveChoice_ As EsXlUI.CESEnum_SaveChoice

        Dim bCheckedout As Boolean
        bClosed = False
        bShowMsg = False

        ' Every Err.Raise below jumps to Lerrhand, which resumes at LExit, so the cleanup there
        ' runs on all exit paths after this point.
        On Error GoTo Lerrhand
        If m_oActBook Is Nothing Then
            EchoMsgInExcel(LoadResString("R24520", "当前工作簿不是有效的表单实例"), MessageBoxIcon.Information)
            Return False
        End If

        If m_oActBook.BookType <> CESEnum_BookType.BkCase Then
            Exit Function
        End If

        Dim oCaseBook As XlCaseBook
        Dim key As String = ""

        ' The old full name is kept as the collection key so m_oBooks can later be re-keyed to the
        ' local file name that the save dialog may have changed.
        oCaseBook = m_oActBook
        key = oCaseBook.FullName
        Dim rtid As String = ""
        Dim rtname As String = ""
        Dim rcId As String = ""
        Dim wiId, piId As String
        Dim wftId As Integer
        Dim bNew As Boolean

        ' These are snapshots taken at entry. bNew in particular still reads True after IsNew is
        ' cleared following a successful save, and the next-case logic relies on that.
        With oCaseBook
            rtid = .RtId
            rtname = .RtName
            rcId = .RcId
            wiId = .WiId
            piId = .PiId
            wftId = .WftId
            bNew = .IsNew
        End With

        '如果是查询模式,则不保存数据
        If (oCaseBook.QryOnly AndAlso Not (oCaseBook.SaveLocal AndAlso oCaseBook.TmpProp.QrySaveLocal)) Or oCaseBook.IsReadonly Then '可以在查询模式下转入临时表
            ' This branch is reached for read-only books, and for query-only books unless both
            ' SaveLocal and QrySaveLocal allow a local save. Nothing is saved here; the book is
            ' closed only when the caller asked for it.
            If thenClose Then
                Me.CloseBook(oCaseBook.FullName, True, False, bClosed, oCaseBook.FileName)
            End If
            GoTo LExit
        End If

        Dim allowEdit As Boolean = True
        Dim bWithEditPriv = False
        ' For an existing case without shared editing, CheckoutState reports through bWithEditPriv
        ' whether this session holds the edit lock. Without the lock, the book is closed unsaved
        ' after message R24575.
        If Not oCaseBook.EnableShareDoc Then '启动了共享编辑的情况下，不检查共享锁
            If bNew = False Then '不是新建的
                If Not g_oEMnew.CheckoutState(rcId, wiId, g_newConnState.loginInfo.sesId, bWithEditPriv) Then
                    Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
                End If

                If Not bWithEditPriv Then
                    EchoMsgInExcel(LoadResString("R24575"), MessageBoxIcon.Exclamation)
                    Me.CloseBook(oCaseBook.FullName, True, False, bClosed, "")
                    GoTo LExit
                End If


            End If

        End If


        ' Next-step actors are gathered only for non-temporary saves on a workflow step (wftId
        ' nonzero). The local table keyed by KK is filled first, then CheckNextWfts reads it into
        ' nextWftsUsers1; a nonempty result forces the save dialog below.
        If Not temporary And wftId <> 0 Then
            '如果有下一步办伊人，则先加载下一步办理人的清单
            If Not oCaseBook.FldNextWftActorToLocalDB(wftId, rcId, oCaseBook.KK) Then
                GoTo Lerrhand
            End If

            If Not g_oEMnew.CheckNextWfts(oCaseBook.KK, rtid, rcId, piId, wftId, nextWftsUsers1) Then
                Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
            End If
        End If


        ' When not closing, the caller's request for a dialog is narrowed to the template's
        ' PopWinOnSave setting; when closing, the caller's value stands.
        If saveChoice AndAlso Not thenClose Then '关闭表单时，直接保存，不询问。
            saveChoice = oCaseBook.TmpProp.PopWinOnSave
        End If


        If saveChoice AndAlso oCaseBook.WiIsReadOnly Then '固定状态
            saveChoice = False

        End If

        ' Query mode that saves locally with no close prompt is treated as close-without-saving.
        If oCaseBook.QryOnly AndAlso oCaseBook.TmpProp.QrySaveLocal AndAlso Not oCaseBook.TmpProp.QryClosePromptSave Then '查询模式
            saveChoice = False
            bTmpSave = True
        End If

        ' The dialog can change sLocalFileName, and the new value is written back to the book
        ' before the choice is examined.
        If saveChoice OrElse Len(nextWftsUsers1) > 0 Then '保存选择窗口
            bCheckedout = True
            bQuickNext = oCaseBook.SaveLocal
            Me.m_bShowDialog = True '表示Excel正在显示窗体。这样，后面调用的EchoMsgInExcel，EchoQuestionInExcel才会立刻显示。

            If oCaseBook.LocalFileName <> "" Then
                sLocalFileName = oCaseBook.LocalFileName
            End If

            CMControl.CaseSaveChoice(rtid, rtname, wftId, nextWftsUsers1, bQuickNext, sLocalFileName, oCaseBook.FileFormat, oCaseBook.WiIsReadOnly, saveChoice_, temporary, oCaseBook.NextWftsUsers)
            oCaseBook.LocalFileName = sLocalFileName
            Me.m_bShowDialog = False

            ' The choice is mapped to flags. ESCloseAfterSave and frmBKCancel set bCommited,
            ' ESSaveOnly continues, and ESCloseWithoutSave sets bTmpSave. Example: on a
            ' fixed-state work item, choosing ESCloseAfterSave is downgraded to bTmpSave, so the
            ' book is closed below without saving.
            If saveChoice_ = ESCloseAfterSave OrElse saveChoice_ = frmBKCancel Then
                bCommited = True
            ElseIf saveChoice_ = ESSaveOnly Then
                allowEdit = True
            ElseIf saveChoice_ = ESCloseWithoutSave Then '不保存
                bTmpSave = True

            End If
            If bCommited = False AndAlso bTmpSave = False AndAlso oCaseBook.QryOnly AndAlso String.IsNullOrEmpty(oCaseBook.LocalFileName) Then '查询模式，判单是否临时存储
                bTmpSave = True
            End If
            If bCommited AndAlso oCaseBook.WiIsReadOnly Then '只读模式，不能提交
                bTmpSave = True
                bCommited = False
            End If

            ' This ends the method before anything is written, with cancel set to True and the
            ' result set to True.
            If bCommited Then
                cancel = True
                CaseSave_ = True
                GoTo LExit '用户主动中止 
            End If
        End If

        If bTmpSave Then '不保存就退出
            Me.CloseBook(oCaseBook.FullName, True, False, bClosed, "")
            CaseSave_ = True
            GoTo LExit
        End If


        If Not allowEdit Then
            RaiseError(24553, "caseSave_")
        End If

        '提示保存，执行保存
        Dim bUseShareDoc As Boolean = False '是否使用了共享编辑技术
        Dim udStack As ESBasic.ESShareDocUpdStack = Nothing
        ' HasUpdStack returns the pending update pointer. When one exists, its id, record id and
        ' stack are captured in udStack, and the save start is signalled. Setting bUseShareDoc
        ' also makes LExit call OnCaseSaveCancel on every later exit.
        If oCaseBook.EnableShareDoc Then
            theUpdStackPtr = 0
            bUseShareDoc = oCaseBook.HasUpdStack(theUpdStackPtr)
            If bUseShareDoc Then
                udStack = New ESBasic.ESShareDocUpdStack
                udStack.UpdId = theUpdStackPtr
                udStack.RcId = oCaseBook.RcId
                udStack.UpdStack = oCaseBook.UpdStack
                If Not g_oShareDocHelper.OnCaseSaveBegin(rcId) Then
                End If
            End If
        End If

        ' A PreSave_gen failure raises only when the book reports a nonzero error number;
        ' otherwise the method exits quietly. In command-line mode bCommited is set so that LExit
        ' does not log out.
        If Not oCaseBook.PreSave_gen(temporary, g_oEMnew, bResave, False) Then '解决其他用户填报数据使之锁定,被本用户锁定的问题 
            If oCaseBook.ErrNumber <> 0 Then
                Err.Raise(oCaseBook.ErrNumber, , oCaseBook.ErrDescription)
            End If
            If Not String.IsNullOrEmpty(g_sCmdLoginActionXml) Then
                bCommited = True
            End If
            GoTo LExit
        Else
            Me.BeginShowMsg(LoadResString("R24551")) '正在提交数据..
        End If
        ' From here on, every exit path must hide the progress message, and this flag tells them
        ' to.
        bShowMsg = True

        Dim extRcIds As String = ""
        Dim cellNextInput As String = ""
        Dim postStateHint As String = ""
        Dim nextWiUsers As String = ""
        Dim successWiIds As String = ""
        '保存，提交
        If Not oCaseBook.Save(temporary, nextWftsUsers1, sLocalFileName, postStateHint, extRcIds, successWiIds, nextWiUsers, cancel, udStack) Then

            ' Save returns several things by reference: a status hint, linked record ids to open,
            ' record ids to resave, users to notify, and possibly a new local file name and cancel
            ' flag. In command-line mode bCommited is set before raising so that LExit skips
            ' logout.
            If Not String.IsNullOrEmpty(g_sCmdLoginActionXml) Then
                bCommited = True
            End If
            Err.Raise(oCaseBook.ErrNumber, , oCaseBook.ErrDescription)
        End If

        ' After a shared save, an update stack holding pictures or links is stored through
        ' ESShareDocRepo. The end of the save is then announced asynchronously, the stack is
        ' cleared, and OpenTime is reset to the date and time that GetSysDate supplies, which the
        ' later CheckOut receives.
        If oCaseBook.EnableShareDoc Then
            If bUseShareDoc Then
                If oCaseBook.HasUpdStackPicsOrLinks Then
                    Dim updRepo As New ESBasic.Db.Impl.ESShareDocRepo
                    updRepo.Connect(g_newConnState, "", "", "")
                    udStack.UpdStack = oCaseBook.UpdStack
                    updRepo.Update(udStack)
                End If

                '异步通知
                g_oShareDocHelper.AsynOnCaseSaveEnd(rcId, udStack.UpdId, udStack.UpdStack)

                oCaseBook.ClearUpdStack()

                Dim d As Date = Date.Today
                Dim dt As Date = Date.Now
                GetSysDate(CreateDba(g_newConnState, ""), d, dt)
                oCaseBook.OpenTime = dt

            End If
        End If

        ' For a CAX form, AfterCaseSave reports through bWfCommit whether to submit. When it
        ' reports False, the method stops after saving and LExit closes the book. Otherwise
        ' CaseSaveCommitOutside submits the case to nextWiUsers. bCaxBookClosed stops LExit from
        ' sending the BookClosed notice.
        If oCaseBook.IsCaxForm Then
            askfillNext = False
            bCaxBookClosed = True
            With oCaseBook
                m_oFenvaVexOperator.AfterCaseSave(.RcId, bWfCommit, .m_oCaxCaller)
            End With
            postStateHint = IIf(String.IsNullOrEmpty(postStateHint), "", postStateHint & vbCrLf) & LoadResString("R45904", "提交成功")
            If Not bWfCommit Then '如果AfterCaseSave引擎事件中的WfCommit为False，就只保存了，不进行提交
                GoTo LExit
            End If
            If Not g_oEMnew.CaseSaveCommitOutside(nextWiUsers, oCaseBook.KK) Then
                Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
            End If
        End If

        ' Once saved, the book counts as existing, so a second save of the same book takes the
        ' existing-case path.
        If oCaseBook.IsNew Then
            oCaseBook.IsNew = False
        End If

        If Not temporary And oCaseBook.IsFirst Then
            oCaseBook.IsFirst = False
        End If

        m_oBooks.ChgKey(key, sLocalFileName)

        ' Logout follows a commit when the template requests it or when in command-line mode, and
        ' command-line mode also forces the book to close.
        bLogout = oCaseBook.LogoutAfterCommit OrElse (Not String.IsNullOrEmpty(g_sCmdLoginActionXml))

        Me.EndShowMsg()
        If Not String.IsNullOrEmpty(g_sCmdLoginActionXml) Then '命令行模式
            thenClose = True
        End If

        '提交后打印
        Dim bPrint As Boolean = False

        ' The print question is asked only for final, non-resave saves that the template and book
        ' allow. Choosing AutoPrint passes True to CasePrint.
        If Not temporary AndAlso Not bResave AndAlso oCaseBook.CanPrint AndAlso oCaseBook.TmpProp.PromptPrint <> CESEnum_PromptPrint.NonePrompt AndAlso oCaseBook.PrtEnabled Then '可打印的情况下
            bPrint = ( _
               EchoQuestionInExcel(LoadResString("R24554", "是否打印？"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2).Equals(DialogResult.Yes))
        End If

        If bPrint Then '打印
            Me.CasePrint(oCaseBook.TmpProp.PromptPrint = CESEnum_PromptPrint.AutoPrint)
        End If

        nextOpenRcIds = ""
        nextOpenWiIds = ""
        ' Next-case prompts apply only when there is no logout, no resave, no linked cases and no
        ' temporary save. A new book offers another new case, or accepts silently when
        ' PromptNextSilent is set. An existing work item asks DoNextWi for the next pending item
        ' and prompts only if one is found. bCloseNext suppresses the completion message.
        If Not bLogout AndAlso Not bResave AndAlso extRcIds = "" AndAlso Not temporary Then '如果没有关联表格
            If bNew And askfillNext AndAlso oCaseBook.TmpProp.PromptNext AndAlso Not temporary Then '新建表单，并选择了保存时立刻新建下一张的选项
                bCloseNext = True
                bOpenNext = oCaseBook.TmpProp.PromptNextSilent OrElse ( _
                       EchoQuestionInExcel( _
                        IIf(postStateHint = "", "", postStateHint & vbCrLf) & _
                            LoadResString("R24555", "保存成功，是否继续填报下一张？"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button1 _
                        ).Equals(DialogResult.Yes) _
                    )
            Else
                If bNew = False Then
                    If askfillNext AndAlso oCaseBook.TmpProp.PromptNext AndAlso wiId <> "" AndAlso Not temporary Then '已有表单,保存"后是否显示“是否办理下一条待办？”
                        '保存成功时查找下一个处理事项
                        m_oFenvaVexOperator.DoNextWi(oCaseBook.BannerId, oCaseBook.RtId, oCaseBook.WiId, nextOpenRcIds, nextOpenWiIds)

                        If nextOpenWiIds <> "" Then '提示是否打开下一张
                            bCloseNext = True
                            bOpenNext = ( _
                                   EchoQuestionInExcel(IIf(postStateHint = "", "", postStateHint & vbCrLf) & _
                                        LoadResString("R24574", "当前报表已保存成功，是否继续办理下一条待办事宜?"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button1) _
                                     .Equals(DialogResult.Yes) _
                                )

                        End If
                    End If
                End If
            End If
        End If

        ' When postStateHint is not empty it is always shown together with the completion text;
        ' NoPromptAfterSave only silences the bare message.
        If (Not bResave) AndAlso (Not temporary) AndAlso Not bCloseNext Then '保存完毕
            If postStateHint = "" Then
                If Not oCaseBook.TmpProp.NoPromptAfterSave Then
                    EchoMsgInExcel(LoadResString("R24522", "保存完毕。"), MessageBoxIcon.Information)
                End If

            Else
                EchoMsgInExcel(postStateHint & vbCrLf & LoadResString("R24522", "保存完毕。"), MessageBoxIcon.Information)
            End If


        End If

        ' For a new book the next-id strings stay empty, so CaseNextNew_ creates a new case from
        ' the same template.
        If bOpenNext Then '打开下一张处理过程显示的话，仅打开表单
            CaseNextNew_(nextOpenRcIds, nextOpenWiIds)
        End If

        ' When the book stays open (no close request, no work item, no CloseAfterSave), its lock
        ' state is re-checked. Otherwise a non-temporary save closes it, and the workbench is not
        ' restored when logging out or when linked cases will open. A temporary save with a close
        ' request also falls through to the re-check.
        If Not bOpenNext Then
            '编辑状态判断
            If thenClose = False AndAlso wiId = "" AndAlso oCaseBook.TmpProp.CloseAfterSave = False Then
                GoTo LstateCheckb4
            End If

            If Not temporary Then '临时表单不用更新时间戳
                If bLogout OrElse (Not bLogout AndAlso Not bResave AndAlso extRcIds <> "") Then '暂时保持原有的工作簿
                    oCaseBook.NeedRestoreWorkBench = False
                End If
                Me.CloseBook(oCaseBook.FullName, True, False, bClosed, "")
                GoTo LstateCheck3
            End If

LstateCheckb4:
            Dim oQ_Repo As New ESRef.cRepCaseRepo
            oQ_Repo.Connect(g_newConnState, "", "")
            Dim bWithWritePriv = False
            Dim errInfo As String = ""

            Dim ver As Integer = 0

            If Not oQ_Repo.CheckState(oCaseBook.RcId, oCaseBook.RtId, errInfo, bWithWritePriv, errInfo, errInfo, isLatestVer, bWithWritePriv, ver) Then
                Err.Raise(oQ_Repo.ErrNumber, , oQ_Repo.ErrDescription)
            End If
            ' A saved copy that is no longer the latest version becomes read-only.
            If Not temporary Then
                oCaseBook.IsReadonly = Not isLatestVer
            End If

            ' Checkout runs only for a new book that is still latest, or for a temporary save.
            ' Example: an existing case that is no longer latest skips checkout and is checked in
            ' below, releasing its lock; an existing case that is still latest keeps its current
            ' state.
            If bNew AndAlso isLatestVer Then
            ElseIf temporary Then
            Else
                GoTo LstateCheck2
            End If

            '检出
            Dim bUseShareDoc2 As Boolean = False '是否使用了共享编辑技术

            ' For a new book whose template enables shared editing, OnCaseOpen registers
            ' ApplyUpdStack. On success the book switches to shared editing, and bUseShareDoc2 is
            ' passed to CheckOut.
            If bNew AndAlso g_oShareDocHelper.UseShareDoc Then '新建的表单
                Dim nTmpRepo As New ESRef.cTmpRepo
                nTmpRepo.Connect(g_newConnState, "", "")
                Dim aTmp As cTmp = nTmpRepo.GetOne_Local(oCaseBook.RtId, oCaseBook.Conn)
                If aTmp.Prop.EnableShareDoc Then '模板启动了共享编辑特性
                    If g_oShareDocHelper.OnCaseOpen(oCaseBook.RcId, AddressOf ApplyUpdStack) Then
                        oCaseBook.EnableShareDoc = True
                        bUseShareDoc2 = True
                        g_oShareDocHelper.OnCaseOpenEnd(oCaseBook.RcId)
                    End If
                End If
            End If

            If Not g_oEMnew.CheckOut(oCaseBook.OpenTime, oCaseBook.EnableShareDoc, oCaseBook.RcId, oCaseBook.WiId, bUseShareDoc2) Then
                Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
            End If
LstateCheck2:

            If Not bNew AndAlso Not isLatestVer AndAlso Not temporary Then
                If Not g_oEMnew.CheckIn(oCaseBook.RcId, oCaseBook.WiId, False, True) Then
                    Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
                End If

            End If

            DealMenuPrint()
            ' The caption reflects the state after the save: read-only, new, work item and shared
            ' editing.
            g_oOperator.SetWinCaption(BookCaption_(oCaseBook.BookType, rtname, oCaseBook.IsReadonly, oCaseBook.IsNew, wiId <> "", oCaseBook.EnableShareDoc, False, ""), True)

        End If
LstateCheck3:

        '下一步办理人
        If Not temporary Then
            AppItemToList(wiId, nextWiUsers, ",", False) '不排重，因为已加入的办理人没有取消
            ' Users collected from Save are notified by a UDP message only when the list is not
            ' empty.
            If nextWiUsers <> "" Then
                m_oFenvaVexOperator.SendESMsg(CESEnum_IMesop.SendUdp, , , , nextWiUsers)
            End If

        End If

        If bShowMsg Then '动画
            Me.EndShowMsg()
            bShowMsg = False
        End If

        ' Linked cases are opened after the save: asynchronously on Excel 2013 or later, otherwise
        ' synchronously.
        If Not bLogout AndAlso Not bResave AndAlso extRcIds <> "" Then
            If AppInstance.IsEqualOrGreaterExcel2013 Then '用office2013时，用异步打开
                AsyncCaseNeedQuickOpen_(extRcIds)
            Else
                Me.CaseNeedQuickOpen_(extRcIds, False)
            End If
        End If

        Me.CaseNeedReSave(successWiIds)

        '保存完毕

        CaseSave_ = True
        Dim cancelLoginOut = False

        ' cancelLoginOut stops the command-line logout at LExit from logging out a second time.
        If bLogout AndAlso Not temporary Then
            m_oFenvaVexOperator.LoginOut()
            cancelLoginOut = True
        End If

LExit:

        If oCaseBook.EnableShareDoc Then
            If bUseShareDoc Then
                g_oShareDocHelper.OnCaseSaveCancel(rcId)
            End If
        End If


        If bShowMsg Then '动画
            Me.EndShowMsg()
            bShowMsg = False
        End If

        ' RemoveBigTable runs on every exit, including after errors.
        oCaseBook.RemoveBigTable()

        ' In command-line mode the session ends unless a commit already handled it. Read-only or
        ' query books log out only when closing.
        If Not String.IsNullOrEmpty(g_sCmdLoginActionXml) AndAlso Not bCommited AndAlso Not cancelLoginOut Then '命令行模式
            If oCaseBook.QryOnly Or oCaseBook.IsReadonly Then
                If thenClose Then
                    m_oFenvaVexOperator.LoginOut()
                End If
            Else
                m_oFenvaVexOperator.LoginOut()
            End If

        End If

        ' A CAX form is always closed here if still open. The caller is captured first so
        ' BookClosed can be sent after the close, unless the commit path has already marked the
        ' book closed.
        If oCaseBook.IsCaxForm Then
            Dim caller As Object = oCaseBook.m_oCaxCaller

            If Not bClosed Then
                Me.CloseBook(oCaseBook.FullName, True, False, bClosed, oCaseBook.FileName)

            End If

            If Not bCaxBookClosed Then
                If bClosed Then
                    bCaxBookClosed = True
                    m_oFenvaVexOperator.BookClosed(caller)
                End If

            End If
        End If

        oCaseBook = Nothing
        Exit Function

' The handler hides the progress message and reports the error. It then uses Resume Next so that
' cleanup failures cannot re-enter it, marks the book unchanged and sets cancel. When closing with
' a live login, it asks whether to force the close. The result keeps any earlier assigned value,
' otherwise False.
Lerrhand:
        If bShowMsg Then '动画
            Me.EndShowMsg()
            bShowMsg = False
        End If

        EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, Err.Source, True, False)

        On Error Resume Next
        g_oOperator.changed = False '结束编辑
        cancel = True
        If thenClose Then
            If g_newConnState.loginInfo.loginOk Then
                If EchoQuestionInExcel(LoadResString("R24521", "要强行关闭吗？"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2).Equals(DialogResult.Yes) Then
                    Me.CloseBook(oCaseBook.FullName, True, False, bClosed, "")

                End If

            End If
        End If
        Resume LExit

    End Function

    '异步调用。保存完毕后，WinForm中调用此异步函数
    Private Sub AsyncCaseNeedQuickOpen_(ByVal openIds As String)
        ' The delegate's BeginInvoke runs CaseNeedQuickOpen_ on a pool thread with isAsynCall set
        ' to True; no callback is given, so completion is not observed.
        Dim d As New dl_2(Of String, Boolean)(AddressOf CaseNeedQuickOpen_)
        d.BeginInvoke(openIds, True, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' openIds is a comma list of colon-separated pairs. Each pair is split and handed to
    ''' QuickOpenNext_Local through Invoke. An asynchronous call waits one second before starting.
    ''' </summary>
    Friend Sub CaseNeedQuickOpen_(ByVal openIds As String, Optional ByVal isAsynCall As Boolean = False)


        '加载所有的需要打开的表单
        If openIds = "" Then
            Exit Sub
        End If

        If isAsynCall Then '异步调用
            Thread.Sleep(1000)
        End If

        Dim aryWiIds() As String = Split(openIds, ",")
        Dim intRow As Integer
        Dim aryId() As String

        For intRow = 0 To UBound(aryWiIds)
            aryId = Split(aryWiIds(intRow), ":")
            Invoke(New SendOrPostCallback(Sub(state) QuickOpenNext_Local(aryId)), Nothing, False)
        Next

    End Sub

    ''' <summary>
    ''' Each comma-separated record id is resaved through ReSave_Asyn via Invoke, and all of them
    ''' share one bTimeout flag. Under WPS, a DoEvents call and a 50 ms pause separate the items.
    ''' </summary>
    Friend Sub CaseNeedReSave(ByVal rcIds As String)
        If String.IsNullOrEmpty(rcIds) Then Return
        Dim bTimeout As Boolean = False
        Dim rcIdAry() As String = rcIds.Split(","c)
        For Each rcId As String In rcIdAry
            Invoke(New SendOrPostCallback(Sub(state) ReSave_Asyn(rcId, bTimeout)), Nothing, True)
            If g_bIsWps Then
                Application.DoEvents()
                Thread.Sleep(50)
            End If
        Next

    End Sub


    ''' <summary>
    ''' The active book's name, file, template and banner are captured before a new book becomes
    ''' active. NeedRestoreWorkBench is handed to the next book and cleared on the old one. Without
    ''' a work item id a new case is created from the same template; with one, that case and work
    ''' item are opened. The original book is then closed by its captured name.
    ''' </summary>
    Private Sub CaseNextNew_(Optional ByVal rcId As String = "", Optional ByVal wiId As String = "")
        Dim bWithWi As Boolean = (wiId <> "")
        Dim book As String = m_oActBook.FullName
        Dim bookfile As String = m_oActBook.FileName
        Dim rtid As String = m_oActBook.RtId
        Dim needRestore As Boolean = m_oActBook.NeedRestoreWorkBench
        m_oActBook.NeedRestoreWorkBench = False
        Dim oCase As XlCaseBook = m_oActBook
        Dim iBannerId As Integer = oCase.BannerId
        If Not bWithWi Then
            NewCase(rtid, "", True, book, False, needRestore, "", Nothing, iBannerId, True, Nothing) '不替换
        Else
            OpenCase(rcId, False, wiId, "", False, needRestore, Nothing, True, False, iBannerId, False, "", True, False, False, True, True, False)
        End If

        Me.CloseBook(book, True, False, False, bookfile)

    End Sub

#End Region


End Class
