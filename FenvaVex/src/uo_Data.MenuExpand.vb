' Sets the visibility of toolbar, main-menu and popup items from the flags in m_oMenuState and the
' current view state in m_oState, and fills tree nodes lazily when the user expands them.
' tv_BeforeExpand splits a node key into a type and an id and replaces a "..." placeholder child
' with real children through ExpandQryNode_, ExpandTmpWordNode_ or ExpandTmpNode_. For template
' and Done nodes it then rebuilds year and month folders through RemoveOnTime and SetTreeOnTime.
' All database reads go through repositories connected with g_newConnState, and errors are
' reported through EchoError.
Imports ESPlus.Application.Statistics
Imports VBReg
Imports ESPlus.Application.CaseInfo
Namespace FenvaVex
Partial Public Class uo_Data
    Inherits Uo_BaseControl
    
    'MARK 模块菜单调整
    Private Sub AdjustMenu()
        ' Any failing assignment is skipped and the following ones still run, so one missing or
        ' failing control does not leave the rest of the menu unadjusted.
        On Error Resume Next
        
        Dim bTrue As Boolean
        Dim bTrue2 As Boolean
        
        Dim oState As Boolean
        
        If Not m_oState.RealType = CESEnum_DataTvType.Todo Then
            If Not m_oState.RealType = CESEnum_DataTvType.Done Then
                oState = False
            Else
                oState = True
            End If
        Else
            oState = True
        End If
        
        
        tbFind.Visible = m_oMenuState.bFind
        ' Copies the visibility just computed for tbFind so the toolbar and main-menu find entries
        ' always agree.
        mFind.Visible = tbFind.Visible
        
        tbTmpView.Visible = m_oMenuState.bView
        mCaseInfo.Visible = m_oMenuState.bCaseInfo
        mSelectHiddenField.Visible = m_oMenuState.bSelectHiddenField
        
        ' Most commands come as a toolbar, main-menu and popup triplet that share one expression;
        ' Not m_oState.BEmpty hides the command whenever the view is empty.
        tbOpen.Visible = (m_oMenuState.bOpen Or m_oMenuState.bOpenDone) And Not m_oState.BEmpty
        mOpen.Visible = (m_oMenuState.bOpen Or m_oMenuState.bOpenDone) And Not m_oState.BEmpty
        mPopOpen.Visible = (m_oMenuState.bOpen Or m_oMenuState.bOpenDone) And Not m_oState.BEmpty
        
        tbNew.Visible = m_oMenuState.bNew OrElse m_oMenuState.bCreateWord
        mNew.Visible = m_oMenuState.bNew OrElse m_oMenuState.bCreateWord
        tPopNew.Visible = m_oMenuState.bNew OrElse m_oMenuState.bCreateWord
        
        
        ' These two also need at least one grid row, whereas the New items above show on
        ' bCreateWord alone, even with an empty grid.
        mPopCreateWord.Visible = m_oMenuState.bCreateWord AndAlso grd.RowCount > 0
        tbCreateWord.Visible = m_oMenuState.bCreateWord AndAlso grd.RowCount > 0
            
        
        ' Batch Excel import needs all three conditions: bNew, a TmpRWC view, and bImportData.
        tPopBatchImportExcel.Visible = (m_oMenuState.bNew AndAlso m_oState.RealType = CESEnum_DataTvType.TmpRWC) AndAlso m_oMenuState.bImportData
        
        tPopImportData.Visible = m_oMenuState.bImportData
        mImportData.Visible = m_oMenuState.bImportData
        
        tbUpd.Visible = m_oMenuState.bUpd And Not m_oState.BEmpty
        mUpd.Visible = m_oMenuState.bUpd And Not m_oState.BEmpty
        mPopUpd.Visible = m_oMenuState.bUpd And Not m_oState.BEmpty
        
        tbDel.Visible = m_oMenuState.bDel And Not m_oState.BEmpty
        mDel.Visible = m_oMenuState.bDel And Not m_oState.BEmpty
        mPopDel.Visible = m_oMenuState.bDel And Not m_oState.BEmpty
        
        mPopResave.Visible = m_oMenuState.bResave And Not m_oState.BEmpty
        mReSave.Visible = m_oMenuState.bResave And Not m_oState.BEmpty
        
        tbExpired.Visible = m_oMenuState.bExpired And Not m_oState.BEmpty
        mPopExpired.Visible = m_oMenuState.bExpired And Not m_oState.BEmpty
        mExpired.Visible = m_oMenuState.bExpired And Not m_oState.BEmpty
        
        tbDo.Visible = m_oMenuState.bDo And Not m_oState.BEmpty
        mPopDo.Visible = m_oMenuState.bDo And Not m_oState.BEmpty
        mDo.Visible = m_oMenuState.bDo And Not m_oState.BEmpty
        
        tbRedo.Visible = m_oMenuState.bReDo And Not m_oState.BEmpty
        mPopRedo.Visible = m_oMenuState.bReDo And Not m_oState.BEmpty
        mRedo.Visible = m_oMenuState.bReDo And Not m_oState.BEmpty
        
        tbUndo.Visible = m_oMenuState.bUndo And Not m_oState.BEmpty
        mPopUndo.Visible = m_oMenuState.bUndo And Not m_oState.BEmpty
        mUndo.Visible = tbUndo.Visible
        
        mRelease.Visible = m_oMenuState.bRelease And Not m_oState.BEmpty
        tbRelease.Visible = m_oMenuState.bRelease And Not m_oState.BEmpty
        mPopRelease.Visible = m_oMenuState.bRelease And Not m_oState.BEmpty
        
        tbRepear.Visible = m_oMenuState.bRepeal And Not m_oState.BEmpty
        mPopRepear.Visible = m_oMenuState.bRepeal And Not m_oState.BEmpty
        mRepear.Visible = m_oMenuState.bRepeal And Not m_oState.BEmpty
        
        tbRollback.Visible = m_oMenuState.bRollback And Not m_oState.BEmpty
        mPopRollback.Visible = m_oMenuState.bRollback And Not m_oState.BEmpty
        mRollback.Visible = m_oMenuState.bRollback And Not m_oState.BEmpty
        
        tPopSearch.Visible = m_oMenuState.bSearch
        ' AndAlso short-circuits, so m_oQry.bPrint is read only when the view type is View and
        ' m_oQry is not Nothing.
        tPopPrint.Visible = m_oState.RealType = CESEnum_DataTvType.View AndAlso Not m_oQry Is Nothing AndAlso m_oQry.bPrint
        
        tPopRefresh.Visible = m_oMenuState.bRefresh
        ' Refresh is always shown in the main menu and on the toolbar, whatever the flags say.
        mRefresh.Visible = True
        
        mWordSubTmp.Visible = m_oMenuState.bWordSubTmp
        tbRefresh.Visible = True
        
        
        tbProc.Visible = m_oMenuState.bProc And Not m_oState.BEmpty
        mProc.Visible = m_oMenuState.bProc And Not m_oState.BEmpty
        mPopProc.Visible = m_oMenuState.bProc And Not m_oState.BEmpty
        
        mPopLock.Visible = m_oMenuState.bLock And Not m_oState.BEmpty
        mLock.Visible = m_oMenuState.bLock And Not m_oState.BEmpty
        mPopUnlock.Visible = m_oMenuState.bUnLock And Not m_oState.BEmpty
        mUnlock.Visible = m_oMenuState.bUnLock And Not m_oState.BEmpty
        
        mPopNotice.Visible = m_oMenuState.bStartNotice And Not m_oState.BEmpty
        mNotice.Visible = m_oMenuState.bStartNotice And Not m_oState.BEmpty
        
        mPopNoticeClose.Visible = m_oMenuState.bCloseNotice And Not m_oState.BEmpty
        mClose.Visible = m_oMenuState.bCloseNotice And Not m_oState.BEmpty
        
        mPopDoc.Visible = m_oMenuState.bRela And Not m_oState.BEmpty
        mPopDelProc.Visible = m_oMenuState.bDelProc And Not m_oState.BEmpty
        mDelProc.Visible = m_oMenuState.bDelProc And Not m_oState.BEmpty
        mPopStopProc.Visible = m_oMenuState.bStopProc And Not m_oState.BEmpty
        mStopProc.Visible = m_oMenuState.bStopProc And Not m_oState.BEmpty
        
        tPopExport.Visible = m_oMenuState.bExportT AndAlso Not m_oState.BEmpty
        mExportExlAll.Visible = m_oMenuState.bExportT AndAlso Not m_oState.BEmpty AndAlso Not oState
        mExportTxtAll.Visible = m_oMenuState.bExportT AndAlso Not m_oState.BEmpty AndAlso Not oState
        mExportTxtsAll.Visible = m_oMenuState.bExportT AndAlso Not m_oState.BEmpty AndAlso Not oState
        
        tPopExportExlAll.Visible = m_oMenuState.bExportT AndAlso Not m_oState.BEmpty AndAlso Not oState
        tPopExportTxtAll.Visible = m_oMenuState.bExportT AndAlso Not m_oState.BEmpty AndAlso Not oState
        tPopExportTxtsAll.Visible = m_oMenuState.bExportT AndAlso Not m_oState.BEmpty AndAlso Not oState
        
        mExport.Visible = m_oMenuState.bExportT And Not m_oState.BEmpty
        ' Both popup items are assigned again after bTrue is computed below, and those later
        ' values are the ones that remain.
        mPopExportRepG.Visible = m_oMenuState.bExport
        mPopPrintRepG.Visible = m_oMenuState.bPrint
        mPopInitLinkPic.Visible = m_oMenuState.bInitPicOrLink And m_oMenuState.bRowInitPicOrLink And Not m_oState.BEmpty
        
        mPopPrintLog.Visible = m_oMenuState.bPrintLog And Not m_oState.BEmpty
        
        ' bTrue is True only for the three template types TmpRW, TmpRO and TmpRWC; the report
        ' export and print items need it.
        bTrue = m_oState.RealType = CESEnum_DataTvType.TmpRW Or m_oState.RealType = CESEnum_DataTvType.TmpRO Or m_oState.RealType = CESEnum_DataTvType.TmpRWC
        tPopExportRep.Visible = bTrue And m_oMenuState.bExportRep And Not m_oState.BEmpty
        mPopExportRepG.Visible = bTrue And m_oMenuState.bExportRep And Not m_oState.BEmpty
        tPopPrintRep.Visible = bTrue And m_oMenuState.bPrintT And Not m_oState.BEmpty
        mPopPrintRepG.Visible = bTrue And m_oMenuState.bPrintT And Not m_oState.BEmpty
        
        mExportRep.Visible = bTrue And m_oMenuState.bExportRep And Not m_oState.BEmpty
        mPrintRep.Visible = bTrue And m_oMenuState.bPrintT
        
        ' Multi-select is applied only when BRefresh is set. Clearing the flag afterwards leaves
        ' ShowMultiSelect unchanged on later calls until something sets BRefresh again.
        If m_oState.BRefresh Then
            UoData.ShowMultiSelect = m_oMenuState.bMulti And Not m_oState.BEmpty
            m_oState.BRefresh = False
        End If
        
        tbBack.Visible = m_oMenuState.bBack
        mBack.Visible = m_oMenuState.bBack
        mPopBack.Visible = m_oMenuState.bBack
        
        ' The separators are decided by a running flag. A separator shows only when some group
        ' before it is present and its own group is present, and the flag then absorbs that group.
        ' Example: on a non-empty view with only bUpd and bResave set, bTrue starts False, so
        ' mPopSepUpd is hidden. bTrue then becomes True, so mPopSepResave shows.
        bTrue = m_oMenuState.bOpen Or m_oMenuState.bOpenDone
        mPopSepUpd.Visible = bTrue And (m_oMenuState.bUpd Or m_oMenuState.bDel)
        bTrue = bTrue OrElse (m_oMenuState.bUpd Or m_oMenuState.bDel)
        mPopSepResave.Visible = bTrue And m_oMenuState.bResave And Not m_oState.BEmpty
        bTrue = bTrue OrElse (m_oMenuState.bResave And Not m_oState.BEmpty)
        mPopSepExpired.Visible = bTrue And m_oMenuState.bExpired And Not m_oState.BEmpty
        bTrue = bTrue OrElse (m_oMenuState.bExpired And Not m_oState.BEmpty)
        mPopSepRedo.Visible = bTrue And (m_oMenuState.bReDo Or m_oMenuState.bDo Or m_oMenuState.bRepeal Or m_oMenuState.bRelease Or m_oMenuState.bUndo) And Not m_oState.BEmpty
        bTrue = bTrue OrElse ((m_oMenuState.bReDo Or m_oMenuState.bDo Or m_oMenuState.bRepeal Or m_oMenuState.bRelease Or m_oMenuState.bUndo) And Not m_oState.BEmpty)
        mPopSepRollback.Visible = bTrue And m_oMenuState.bRollback And Not m_oState.BEmpty
        bTrue = bTrue OrElse (m_oMenuState.bRollback And Not m_oState.BEmpty)
        mPopSepDelProc.Visible = bTrue And m_oMenuState.bDelProc And Not m_oState.BEmpty
        bTrue = bTrue OrElse (m_oMenuState.bDelProc And Not m_oState.BEmpty)
        mPopSepProc.Visible = bTrue And m_oMenuState.bProc And Not m_oState.BEmpty
        bTrue = bTrue OrElse (m_oMenuState.bProc And Not m_oState.BEmpty)
        mPopSepExportR.Visible = bTrue And (m_oMenuState.bExport Or m_oMenuState.bPrint) And Not m_oState.BEmpty
        bTrue = bTrue OrElse ((m_oMenuState.bExport Or m_oMenuState.bPrint) And Not m_oState.BEmpty)
        mPopSepLock.Visible = bTrue And (m_oMenuState.bLock Or m_oMenuState.bUnLock) And Not m_oState.BEmpty
        bTrue = bTrue OrElse ((m_oMenuState.bLock Or m_oMenuState.bUnLock) And Not m_oState.BEmpty)
        mPopSepNotice.Visible = bTrue And (m_oMenuState.bStartNotice Or m_oMenuState.bCloseNotice) And Not m_oState.BEmpty
        bTrue = bTrue OrElse ((m_oMenuState.bStartNotice Or m_oMenuState.bCloseNotice) And Not m_oState.BEmpty)
        mPopSepRela.Visible = bTrue And m_oMenuState.bRela And Not m_oState.BEmpty
        
        ' The first toolbar chain starts from tbNavi's current visibility, so tbSepRefresh shows
        ' when navigation, find or view items are present.
        bTrue = tbNavi.Visible
        tbSepFind.Visible = bTrue And m_oMenuState.bFind
        bTrue = bTrue OrElse m_oMenuState.bFind
        tbSepTmpview.Visible = bTrue And m_oMenuState.bView
        bTrue = bTrue OrElse m_oMenuState.bView
        tbSepRefresh.Visible = bTrue
        
        ' The second toolbar chain starts True because refresh is always on the toolbar. Each
        ' separator here therefore depends only on its own group.
        bTrue = True
        tbSepOpen.Visible = bTrue And (m_oMenuState.bOpen Or m_oMenuState.bOpenDone) And Not m_oState.BEmpty
        bTrue = bTrue OrElse ((m_oMenuState.bOpen Or m_oMenuState.bOpenDone) And Not m_oState.BEmpty)
        tbSepNew.Visible = bTrue And (m_oMenuState.bNew Or m_oMenuState.bUpd Or m_oMenuState.bDel) And Not m_oState.BEmpty
        bTrue = bTrue OrElse ((m_oMenuState.bNew Or m_oMenuState.bUpd Or m_oMenuState.bDel) And Not m_oState.BEmpty)
        tbSepExpired.Visible = bTrue And m_oMenuState.bExpired And Not m_oState.BEmpty
        bTrue = bTrue OrElse (m_oMenuState.bExpired And Not m_oState.BEmpty)
        tbSepRedo.Visible = bTrue And (m_oMenuState.bDo Or m_oMenuState.bReDo Or m_oMenuState.bUndo Or m_oMenuState.bRelease Or m_oMenuState.bRepeal) And Not m_oState.BEmpty
        bTrue = bTrue OrElse ((m_oMenuState.bDo Or m_oMenuState.bReDo Or m_oMenuState.bUndo Or m_oMenuState.bRelease Or m_oMenuState.bRepeal) And Not m_oState.BEmpty)
        tbSepRollback.Visible = bTrue And m_oMenuState.bRollback And Not m_oState.BEmpty
        bTrue = bTrue OrElse (m_oMenuState.bRollback And Not m_oState.BEmpty)
        tbSepProc.Visible = bTrue And m_oMenuState.bProc And Not m_oState.BEmpty
        
        ' The main-menu chain starts from bFind, so the first group after find gets no separator
        ' unless find is present.
        bTrue = m_oMenuState.bFind
        mSepOpen.Visible = bTrue And (m_oMenuState.bOpen Or m_oMenuState.bOpenDone) And Not m_oState.BEmpty
        bTrue = bTrue OrElse ((m_oMenuState.bOpen Or m_oMenuState.bOpenDone) And Not m_oState.BEmpty)
        mSepNew.Visible = bTrue And (m_oMenuState.bNew Or m_oMenuState.bUpd Or m_oMenuState.bDel) And Not m_oState.BEmpty
        bTrue = bTrue OrElse ((m_oMenuState.bNew Or m_oMenuState.bUpd Or m_oMenuState.bDel) And Not m_oState.BEmpty)
        mSepReSave.Visible = bTrue And m_oMenuState.bResave And Not m_oState.BEmpty
        bTrue = bTrue OrElse (m_oMenuState.bResave And Not m_oState.BEmpty)
        mSepExpired.Visible = bTrue And m_oMenuState.bExpired And Not m_oState.BEmpty
        bTrue = bTrue OrElse (m_oMenuState.bExpired And Not m_oState.BEmpty)
        mSepRedo.Visible = bTrue And (m_oMenuState.bDo Or m_oMenuState.bReDo Or m_oMenuState.bUndo Or m_oMenuState.bRelease Or m_oMenuState.bRepeal) And Not m_oState.BEmpty
        bTrue = bTrue OrElse ((m_oMenuState.bDo Or m_oMenuState.bReDo Or m_oMenuState.bUndo Or m_oMenuState.bRelease Or m_oMenuState.bRepeal) And Not m_oState.BEmpty)
        mSepRollback.Visible = bTrue And m_oMenuState.bRollback And Not m_oState.BEmpty
        bTrue = bTrue OrElse (m_oMenuState.bRollback And Not m_oState.BEmpty)
        ' bTrue2 carries on the same accumulation; mSepRefresh shows whenever any group above it
        ' in the main menu is present.
        bTrue2 = bTrue
        mSepDelProc.Visible = bTrue2 And m_oMenuState.bDelProc And Not m_oState.BEmpty
        bTrue2 = bTrue2 OrElse (m_oMenuState.bDelProc And Not m_oState.BEmpty)
        mSepProc.Visible = bTrue2 And m_oMenuState.bProc And Not m_oState.BEmpty
        bTrue2 = bTrue2 OrElse (m_oMenuState.bProc And Not m_oState.BEmpty)
        mSepLock.Visible = bTrue2 And (m_oMenuState.bLock Or m_oMenuState.bUnLock) And Not m_oState.BEmpty
        bTrue2 = bTrue2 OrElse ((m_oMenuState.bLock Or m_oMenuState.bUnLock) And Not m_oState.BEmpty)
        mSepNotice.Visible = bTrue2 And (m_oMenuState.bStartNotice Or m_oMenuState.bCloseNotice) And Not m_oState.BEmpty
        bTrue2 = bTrue2 OrElse ((m_oMenuState.bStartNotice Or m_oMenuState.bCloseNotice) And Not m_oState.BEmpty)
        mSepExport.Visible = bTrue2 And (m_oMenuState.bExport Or m_oMenuState.bPrint) And Not m_oState.BEmpty
        bTrue2 = bTrue2 OrElse ((m_oMenuState.bExport Or m_oMenuState.bPrint) And Not m_oState.BEmpty)
        mSepRefresh.Visible = bTrue2
        
        ' The popup chain starts from bNew, and the refresh separator appears when new, export or
        ' search items come before it.
        bTrue = m_oMenuState.bNew
        tPopSepExport.Visible = bTrue And (m_oMenuState.bExportT Or m_oMenuState.bExportRep Or m_oMenuState.bPrintT) And Not m_oState.BEmpty
        bTrue = bTrue OrElse ((m_oMenuState.bExportT Or m_oMenuState.bExportRep Or m_oMenuState.bPrintT) And Not m_oState.BEmpty)
        tPopSepSearch.Visible = bTrue And m_oMenuState.bSearch
        bTrue = bTrue OrElse m_oMenuState.bSearch
        tPopSepRefresh.Visible = bTrue And m_oMenuState.bRefresh
    End Sub
    
    ''' <summary>
    ''' Lazy loading for the tree: on first expansion it swaps the "..." placeholder for real
    ''' children, and for time-based nodes it adds year and month folders.
    ''' </summary>
    Private Sub tv_BeforeExpand(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs) Handles tv.BeforeExpand
        Dim sqlNode As TreeNode
        Dim nodeType As CESEnum_DataTvType
        
        Dim keyId As String
        Dim keyNode As String
        Dim sId As String
        
        Dim bTime As Boolean
        Dim I1 As Integer
        Dim I2 As Integer
        
        Dim I As Integer
        
        keyNode = e.Node.Name
        keyId = String.Empty
        
        ' From here on, errors jump to EH, which reports them and resumes at EX, so ApplyCursor
        ' still runs after WaitCursor.
        On Error GoTo EH
        WaitCursor()
        
            TvNodeKey.SplitNodeKey(keyNode, nodeType, keyId)
            Select Case nodeType
            Case CESEnum_DataTvType.TmpRW, CESEnum_DataTvType.TmpRO, CESEnum_DataTvType.TmpRWC
                I = 0
                sId = keyId
                I2 = 0
                bTime = True
            Case CESEnum_DataTvType.Todo, CESEnum_DataTvType.Done
                I = IIf(nodeType = CESEnum_DataTvType.Done, 2, 1)
                I1 = InStr(1, keyId, "/")
                If I1 > 0 Then
                    sId = Mid(keyId, 1, I1 - 1)
                    I2 = CLng(Mid(keyId, I1 + 1))
                Else
                    sId = keyId
                    I2 = 0
                End If
                If nodeType = CESEnum_DataTvType.Done Then
                    bTime = True
                End If
            Case CESEnum_DataTvType.View
                I = 0
                sId = keyId
                I2 = 0
                
            Case CESEnum_DataTvType.TmpWord
                sId = keyId
            Case Else
                ' Node types not listed above are never expanded here.
                GoTo EX
            End Select
            ' Only the first child is checked. The text "..." marks a node whose children have not
            ' been loaded yet, so a node that is already filled is left as it is.
            sqlNode = e.Node.Nodes.Item(0)
            If sqlNode Is Nothing Then GoTo EX
            If sqlNode.Text <> "..." Then GoTo EX
            
            ' m_sGrpIds is a comma-separated list of keys. Wrapping both the list and the key in
            ' commas matches whole entries only. Example: ",a,ab," contains ",ab," but a key "b"
            ' becomes ",b," and does not match.
            If InStr(1, "," & m_sGrpIds & ",", "," & keyNode & ",") > 0 Then
                ' The placeholder is removed before the real children are added under e.Node.
                tv.Remove(sqlNode.Name)
                Select Case nodeType
                Case CESEnum_DataTvType.View
                    ExpandQryNode_(CInt(sId), e.Node)
                Case CESEnum_DataTvType.TmpWord
                    ExpandTmpWordNode_(sId, e.Node)
                Case Else
                    ExpandTmpNode_(sId, e.Node, I, I2)
                End Select
            End If
            If bTime Then
            
                
                ' With bText True, RemoveOnTime removes only time folders still showing "..." and
                ' reports whether the folders need building, so the years and months are added
                ' only once per node.
                If RemoveOnTime(keyNode, True) Then
                    
                    ' Continues only for a work node (I > 0) with TimeOnWork set, or for a
                    ' template node (I = 0) with TimeOnReport set; any other case exits.
                    If Not (I > 0 AndAlso g_oUserOpt.TimeOnWork) Then
                    If Not (I = 0 AndAlso g_oUserOpt.TimeOnReport) Then GoTo EX
                    End If
                    
                    ' Template nodes pass sId with type 0; Done nodes pass I2, the number after
                    ' the slash, with type 1.
                    SetTreeOnTime(CStr(IIf(I = 0, sId, CStr(I2))), keyNode, CInt(IIf(I = 0, 0, 1)), "")
                End If
            End If
EX:
        sqlNode = Nothing
        
        ApplyCursor()
        Exit Sub
        
EH:
        EchoError(Err.Number, Err.Description, Me.Parent.Text, True, 0)
        Resume EX
        
    End Sub
    
    
    ''' <summary>
    ''' Asks the case repository for the earliest and latest dates of rtId. It then adds one
    ''' year-and-month folder path per month under keyRoot, newest first.
    ''' </summary>
    Private Sub SetTreeOnTime(ByVal rtId As String, ByVal keyRoot As String, ByVal iType As Integer, Optional ByVal key As String = "")
        Dim rp As cRepCaseRepo
        Dim st As String
        Dim sPath As String
        Dim I As Integer
        Dim iYear As Integer
        Dim iEnd As Integer
        Dim iStart As Integer
        Dim J As Integer
        Dim iMonth As Integer
        
        On Error GoTo EH
        
        rp = New cRepCaseRepo
        
        Dim sDateMin As String
        
        sDateMin = ""
        st = String.Empty
        
        rp.Connect(g_newConnState, "", "")
        
        ' GetTime fills sDateMin and st through ByRef. A False result ends the call without adding
        ' any folders.
        If Not rp.GetTime(rtId, sDateMin, st, iType) Then
            GoTo EX
        End If
        iStart = Year(DateValue(sDateMin))
        iEnd = Year(DateValue(st))
        ' The years run from the latest down to the earliest. Only the latest year starts at its
        ' own month; every other year lists months 12 down to 1. Example: with the earliest date
        ' in year A and the latest in year A+2, month 2, the loop adds A+2 months 2 and 1, then
        ' all twelve months of A+1 and A.
        For I = iEnd To iStart Step -1
            iYear = I
            If iYear = iEnd Then
                iMonth = Month(DateValue(st))
            Else
                iMonth = 12
            End If
            For J = iMonth To 1 Step -1
                ' Each path segment is a "key:text" pair, and segments are separated by commas.
                ' The displayed text appends resource strings to the year and the month numbers.
                sPath = iYear & ":" & iYear & LoadResString(27651) & "," & J & ":" & J & LoadResString(27652)
                TvNodeKey.AddPathToTree_(tv.GetTree, sPath, CESEnum_DataTvType.TimeFolder, keyRoot, True, key)
            Next
        Next
        
EX:
        rp = Nothing
        
        Exit Sub
EH:
        EchoError(Err.Number, Err.Description, "setTreeOnTime", True, 0)
        Resume EX
    End Sub
    
    ''' <summary>
    ''' Walks the direct children of node sKey and removes its TimeFolder children: all of them when
    ''' bText is False, and only "..." placeholders when it is True. It returns True when the node
    ''' is not found, has no children, or had a placeholder removed; an empty sKey returns False.
    ''' </summary>
    Private Function RemoveOnTime(ByVal sKey As String, Optional ByVal bText As Boolean = False) As Boolean
        Dim nodeTime As TreeNode
        Dim node As TreeNode
        Dim nodeType As CESEnum_DataTvType
        Dim bRem As Boolean
        Dim bTrue As Boolean
        Dim sId As String
        
        sId = String.Empty
        
        
        If sKey <> "" Then
            node = tv.GetNode(sKey)
            If node Is Nothing Then
                bRem = True
            Else
                If node.GetNodeCount(False) = 0 Then
                    bRem = True
                Else
                    node = node.Nodes.Item(0)
                    While Not node Is Nothing
                        TvNodeKey.SplitNodeKey(node.Name, nodeType, sId)
                        bTrue = False
                        If nodeType = CESEnum_DataTvType.TimeFolder Then
                            nodeTime = node
                            ' The next sibling is read before nodeTime may be removed, so the walk
                            ' continues past a deleted node.
                            node = nodeTime.NextNode
                            If bText Then
                                If nodeTime.Text = "..." Then
                                    bTrue = True
                                    bRem = True
                                End If
                            Else
                                bTrue = True
                            End If
                            If bTrue Then tv.Remove(nodeTime.Name)
                        Else
                            node = node.NextNode
                        End If
                        
                    End While
                    node = Nothing
                    nodeTime = Nothing
                End If
            End If
        End If
        RemoveOnTime = bRem
        
    End Function
    
    
    ''' <summary>
    ''' Loads the query definition stdId for the logged-in user, runs it with no paging or filter,
    ''' and adds the returned rows as children of node through AddChildTree_.
    ''' </summary>
    Private Sub ExpandQryNode_(ByVal stdId As Integer, ByVal node As TreeNode)
        Dim qryRepo As ESQryRepo
        Dim qry As cESQry
        Dim rsGrp As CLDBCommon.IESRecordset
        Dim rowCount As Integer
        Dim parentKey As String
        
        qry = New cESQry
        qryRepo = New ESQryRepo
        parentKey = String.Empty
        On Error GoTo EH
        qryRepo.Connect(g_newConnState, "", "")
        qry = qryRepo.GetOne(stdId, True, g_newConnState.loginInfo.userId, True)
        ' A Nothing result is turned into an error carrying the repository's own number and
        ' description, and EH then reports it.
        If qry Is Nothing Then _
            Err.Raise(qryRepo.ErrNumber, , qryRepo.ErrDescription)
        rowCount = 0
        rsGrp = qryRepo.GetData(qry, rowCount, parentKey, 0, 0, "", "", True, "", CESEnum_OrdType.None, "", 0, 0, "")
        If rsGrp Is Nothing Then _
            Err.Raise(qryRepo.ErrNumber, , qryRepo.ErrDescription)
        ' An empty result leaves the node with no children and returns directly, without going
        ' through EX.
        If rsGrp.rowCount = 0 Then Exit Sub
        AddChildTree_(rsGrp, node, "", qry)
EX:
        rsGrp = Nothing
        qry = Nothing
        
        Exit Sub
EH:
        EchoError(Err.Number, Err.Description, Me.Parent.Text, True, 0)
        
        Resume EX
    End Sub
    
    ''' <summary>
    ''' Builds children for a template node from the grouping tree of its first table. withflow and
    ''' tId come from tv_BeforeExpand as the flow mode and the number taken after the slash.
    ''' </summary>
    Private Sub ExpandTmpNode_(ByVal rtId As String, ByVal node As TreeNode, ByVal withflow As Integer, ByVal tId As Integer)
        
        Dim rsGrp As CLDBCommon.IESRecordset
        Dim grpRepo As cGetData
        Dim tab As ESRtTable
        Dim Tabs As ESRtTables
        
        Dim parentKey As String
        
        Tabs = New ESRtTables
        parentKey = String.Empty
        
        On Error GoTo EH
        ' The table list comes from CesControl for rtId and tId; the ESRtTables created above is
        ' replaced by this result.
        Tabs = CesControl.GetTabs_new_(rtId, tId)
        
        ' A template with no tables adds no children.
        If Tabs.Count = 0 Then Exit Sub
        tab = Tabs(0)
        
        grpRepo = New cGetData
        grpRepo.Connect(g_newConnState, "", "")
        
        rsGrp = grpRepo.GetGrpTree(tab, g_newConnState.loginInfo.userId, withflow, tId, "")
        
        ' An error is raised only when no recordset comes back and the repository reports a
        ' non-zero error number.
        If rsGrp Is Nothing And grpRepo.ErrNumber <> 0 Then Err.Raise(grpRepo.ErrNumber, , grpRepo.ErrDescription)
        If rsGrp.rowCount = 0 Then Exit Sub
        ' parentKey is empty and no query object is passed, unlike ExpandQryNode_, which passes
        ' its cESQry.
        AddChildTree_(rsGrp, node, parentKey, Nothing)
EX:
        
        rsGrp = Nothing
        tab = Nothing
        Tabs = Nothing
        
        Exit Sub
EH:
        EchoError(Err.Number, Err.Description, Me.Parent.Text, True, 0)
        
        Resume EX
    End Sub
    
End Class
End Namespace
