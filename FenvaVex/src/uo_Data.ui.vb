' Part of the uo_Data control: it decides which menu commands are enabled for the selected tree
' node, loads one page of detail-tab data for a chosen master row, and asks a work-item repository
' whether a work item has uncompleted items. AdjustMenuState resets m_oMenuState and rebuilds
' every flag from the node type, m_oState, the user's roles and g_oUserOpt. Several flags are
' built from earlier ones, so the order of the assignments matters. Page_RefreshData fetches a
' page from a query or record repository, turns field-name lists into 1-based column numbers and
' hands the resulting DataTable to uoData.SetDetailData. The four arrays below are read by detail
' tab index, so they must hold an entry for each tab before template or work-item pages load.
Imports CommonInterface
Imports ESCOMLib
Imports ESDTO.DTModel
Imports ESDTO.Dto
Imports System.Xml
Imports ESClient21
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports VBReportEngine

Namespace FenvaVex
Partial Public Class uo_Data
    Inherits Uo_BaseControl

    ''' <summary>
    ''' Indexed by detail tab index; each entry is a comma-separated list of field names, matched
    ''' against recordset field names in Page_RefreshData to build the 1-based column list passed on
    ''' as sPicColNos.
    ''' </summary>
    Private m_arrPicCols() As String
    ''' <summary>
    ''' Same per-tab layout as m_arrPicCols; matching fields become the column numbers in
    ''' sLinkColNos.
    ''' </summary>
    Private m_arrLinkCols() As String
    ''' <summary>
    ''' Same per-tab layout; matching fields produce both a number list and "name:number" pairs,
    ''' packed into sFldLinkColIds.
    ''' </summary>
    Private m_arrFldLinkCols() As String
    ''' <summary>
    ''' Same per-tab layout; matching fields become the column numbers in sMultiFileColIds.
    ''' </summary>
    Private m_arrMultiFileCols() As String

    Private Sub AdjustMenuState(ByVal nodType As CESEnum_DataTvType)
        '根据参数调整菜单权限状态.
        Dim bCanExpRep As Boolean
        Dim bCanPrint As Boolean

        ' Init resets the flags first, so flags that are not assigned below, such as bRepeal and
        ' bRelease, keep their Init value but still feed into bMulti.
        m_oMenuState.Init()
        Select Case nodType
            Case CESEnum_DataTvType.TmpRW, CESEnum_DataTvType.TmpRO, CESEnum_DataTvType.TmpRWC
                m_oMenuState.bOpen = True
            Case Else
                m_oMenuState.bOpen = False
        End Select
        ' New is allowed on writable templates, queries and notice nodes, but not on read-only or
        ' plain read/write templates.
        m_oMenuState.bNew = nodType = CESEnum_DataTvType.TmpRWC OrElse nodType = CESEnum_DataTvType.TmpWO OrElse
                            nodType = CESEnum_DataTvType.Qry OrElse nodType = CESEnum_DataTvType.Notice OrElse
                            nodType = CESEnum_DataTvType.ExpiredNotice OrElse nodType = CESEnum_DataTvType.ValidNotice
        ' Import also needs m_oTabsNew.bInitData, so it stays off on a TmpRWC node until the tab
        ' definitions report initial data.
        m_oMenuState.bImportData = (nodType = CESEnum_DataTvType.TmpRWC OrElse nodType = CESEnum_DataTvType.TmpWO) AndAlso m_oTabsNew.bInitData
        m_oMenuState.bDo = (nodType = CESEnum_DataTvType.Todo OrElse nodType = CESEnum_DataTvType.TodoRoot)
        m_oMenuState.bReDo = nodType = CESEnum_DataTvType.Done Or nodType = CESEnum_DataTvType.DoneRoot
        m_oMenuState.bUndo = m_oMenuState.bReDo
        m_oMenuState.bProc = nodType = CESEnum_DataTvType.Todo Or
                        nodType = CESEnum_DataTvType.Done Or nodType = CESEnum_DataTvType.TodoRoot Or nodType = CESEnum_DataTvType.DoneRoot Or
                        nodType = CESEnum_DataTvType.Hanging
        m_oMenuState.bOpenDone = nodType = CESEnum_DataTvType.Done Or nodType = CESEnum_DataTvType.DoneRoot
        m_oMenuState.bRollback = nodType = CESEnum_DataTvType.Hanging
        ' This test reads m_oState.NodType rather than the parameter, so node state 14 disables
        ' Find even when nodType alone would allow it. bOpen must already be set here.
        m_oMenuState.bFind = (m_oMenuState.bOpen Or nodType = CESEnum_DataTvType.View Or nodType = CESEnum_DataTvType.Todo Or nodType = CESEnum_DataTvType.Done) _
                             And Not m_oState.NodType = 14
        m_oMenuState.bView = (nodType = CESEnum_DataTvType.RecentUse)
        m_oMenuState.bExpired = (nodType = CESEnum_DataTvType.Notice Or nodType = CESEnum_DataTvType.ExpiredNotice Or nodType = CESEnum_DataTvType.ValidNotice Or nodType = CESEnum_DataTvType.NoticeRoot _
                                Or nodType = CESEnum_DataTvType.Tmp OrElse nodType = CESEnum_DataTvType.TmpNotice OrElse nodType = CESEnum_DataTvType.TmpValidNotice OrElse nodType = CESEnum_DataTvType.TmpExpiredNotice)
        m_oMenuState.bSearch = nodType = CESEnum_DataTvType.DoneRoot
        ' And binds tighter than Or, so Refresh is on if any of these holds: state 3 with
        ' TimeOnWork and a known RtId; state 2 or 0; state 6 or 8 (or a TmpRWC parameter) with
        ' TimeOnReport and a known RtId; a group id; Find allowed outside states 11 and 12; or
        ' state 13 or 21. For example, state 2 enables Refresh whatever the user options are.
        m_oMenuState.bRefresh = (m_oState.NodType = 3) And g_oUserOpt.TimeOnWork And m_sRtIds.Contains(m_oState.NodKey) Or
                                 ((m_oState.NodType = 2) Or (m_oState.NodType = 0)) Or
                                 ((m_oState.NodType = 6) Or (nodType = CESEnum_DataTvType.TmpRWC) Or (m_oState.NodType = 8)) And g_oUserOpt.TimeOnReport And m_sRtIds.Contains(m_oState.NodKey) _
                                 Or m_sGrpIds.Contains(m_oState.NodKey) _
                                 Or (m_oMenuState.bFind And (m_oState.NodType <> 11 And m_oState.NodType <> 12)) _
                                 Or m_oState.NodType = 13 Or m_oState.NodType = 21

        m_oMenuState.bPrintT = (nodType = CESEnum_DataTvType.Todo Or
                               nodType = CESEnum_DataTvType.TodoRoot Or nodType = CESEnum_DataTvType.Done Or nodType = CESEnum_DataTvType.DoneRoot Or
                                nodType = CESEnum_DataTvType.TmpRW Or nodType = CESEnum_DataTvType.TmpRWC Or nodType = CESEnum_DataTvType.TmpRO Or nodType = CESEnum_DataTvType.View)
        m_oMenuState.bExportT = (nodType = CESEnum_DataTvType.Todo Or
                               nodType = CESEnum_DataTvType.TodoRoot Or nodType = CESEnum_DataTvType.Done Or nodType = CESEnum_DataTvType.DoneRoot Or
                                nodType = CESEnum_DataTvType.TmpRW Or nodType = CESEnum_DataTvType.TmpRWC Or nodType = CESEnum_DataTvType.TmpRO Or nodType = CESEnum_DataTvType.View)
        m_oMenuState.bExportRep = (nodType = CESEnum_DataTvType.Todo Or
                               nodType = CESEnum_DataTvType.TodoRoot Or nodType = CESEnum_DataTvType.Done Or nodType = CESEnum_DataTvType.DoneRoot Or
                                nodType = CESEnum_DataTvType.TmpRW Or nodType = CESEnum_DataTvType.TmpRWC Or nodType = CESEnum_DataTvType.TmpRO Or nodType = CESEnum_DataTvType.View)
        If m_oMenuState.bExportT OrElse m_oMenuState.bExportRep Then
            If Not nodType = CESEnum_DataTvType.TodoRoot And Not nodType = CESEnum_DataTvType.DoneRoot Then
                CanExportRep(bCanPrint, bCanExpRep)
            End If
            m_oMenuState.bPrintT = bCanPrint
            ' View nodes never get report export, even when CanExportRep allows it; their table
            ' export still follows bCanExpRep.
            If nodType = CESEnum_DataTvType.View Then
                m_oMenuState.bExportRep = False
            Else
                m_oMenuState.bExportRep = bCanExpRep
            End If
            m_oMenuState.bExportT = bCanExpRep
        End If
        ' Deleting a process needs the process-admin role as well as a Done or DoneRoot node.
        m_oMenuState.bDelProc = goUser.IsProcAdmin And (nodType = CESEnum_DataTvType.Done Or nodType = CESEnum_DataTvType.DoneRoot)
        m_oMenuState.bLock = (nodType = CESEnum_DataTvType.TmpRW Or nodType = CESEnum_DataTvType.TmpRO Or nodType = CESEnum_DataTvType.TmpRWC)
        m_oMenuState.bUnLock = m_oMenuState.bLock
        m_oMenuState.bStartNotice = (goUser.IsAdministrator Or goUser.IsNoticeAdmin) _
                                    And (nodType = CESEnum_DataTvType.TmpRW Or nodType = CESEnum_DataTvType.TmpRO Or nodType = CESEnum_DataTvType.TmpRWC)
        m_oMenuState.bCloseNotice = m_oMenuState.bStartNotice
        m_oMenuState.bUpd = (nodType = CESEnum_DataTvType.TmpRW Or nodType = CESEnum_DataTvType.TmpRWC Or nodType = CESEnum_DataTvType.Notice Or nodType = CESEnum_DataTvType.ExpiredNotice Or nodType = CESEnum_DataTvType.ValidNotice Or nodType = CESEnum_DataTvType.NoticeRoot _
                                Or nodType = CESEnum_DataTvType.Tmp OrElse nodType = CESEnum_DataTvType.TmpNotice OrElse nodType = CESEnum_DataTvType.TmpValidNotice OrElse nodType = CESEnum_DataTvType.TmpExpiredNotice)
        ' Delete starts as a copy of Update. TmpWord nodes then get Delete (and Create Word)
        ' without Update.
        m_oMenuState.bDel = m_oMenuState.bUpd
        m_oMenuState.bCreateWord = (nodType = CESEnum_DataTvType.TmpWord)
        m_oMenuState.bDel = m_oMenuState.bDel Or nodType = CESEnum_DataTvType.TmpWord
        m_oMenuState.bMulti = m_oMenuState.bDel Or m_oMenuState.bLock Or
                                    m_oMenuState.bStartNotice Or m_oMenuState.bCloseNotice Or
                                    m_oMenuState.bDelProc Or
                                    m_oMenuState.bRollback Or
                                    m_oMenuState.bExportRep Or m_oMenuState.bExportT Or
                                    m_oMenuState.bPrintT Or
                                    m_oMenuState.bUndo Or
                                    m_oMenuState.bUnLock Or
                                    m_oMenuState.bUpd Or
                                    m_oMenuState.bRepeal Or m_oMenuState.bRelease Or
                                    m_oMenuState.bExpired Or
                                    (nodType = CESEnum_DataTvType.View) _
                                    Or m_oMenuState.bDo And nodType = CESEnum_DataTvType.Todo And m_oState.RtId.Contains("/")
        m_oMenuState.bMulti = m_oMenuState.bMulti Or m_oMenuState.bCreateWord
        m_oMenuState.bRela = nodType = CESEnum_DataTvType.TmpRW Or
                             nodType = CESEnum_DataTvType.TmpRO Or nodType = CESEnum_DataTvType.TmpRWC
        m_oMenuState.bPrintLog = nodType = CESEnum_DataTvType.TmpRW Or
                                 nodType = CESEnum_DataTvType.TmpRWC Or nodType = CESEnum_DataTvType.TmpRO Or
                                 nodType = CESEnum_DataTvType.Todo Or
                                 nodType = CESEnum_DataTvType.TodoRoot Or nodType = CESEnum_DataTvType.Done Or nodType = CESEnum_DataTvType.DoneRoot
        ' Case info needs one of the listed node kinds and an administrator or designer user.
        m_oMenuState.bCaseInfo = (nodType = CESEnum_DataTvType.TmpRW Or
                                 nodType = CESEnum_DataTvType.TmpRWC Or nodType = CESEnum_DataTvType.TmpRO Or
                                 nodType = CESEnum_DataTvType.Todo Or nodType = CESEnum_DataTvType.Done) And (goUser.IsAdministrator Or goUser.IsDesigner)

        m_oMenuState.bSelectHiddenField = nodType = CESEnum_DataTvType.TmpRW Or
                                 nodType = CESEnum_DataTvType.TmpRWC Or nodType = CESEnum_DataTvType.TmpRO Or
                                 nodType = CESEnum_DataTvType.Todo OrElse nodType = CESEnum_DataTvType.Done
    End Sub

    ''' <summary>
    ''' Loads page pageIndex (pageSize rows, sorted by sortName/sortMode) of detail tab index for
    ''' the master row rowIndex. m_oTabsNew is addressed as index + 1, and the packed link string as
    ''' index + 2.
    ''' </summary>
    Private Sub Page_RefreshData(index As Integer, rowIndex As Integer, pageIndex As Integer, pageSize As Integer, sortName As String, sortMode As SortOrder)
        Dim nRecCount As Integer
        Dim sHiddenCol As String = String.Empty
        Dim nStart, nEnd As Integer
        Dim dtReturn As DataTable
        Dim bWi As Boolean
        Dim oHead As dataGridHeader
        Dim oRs As CLDBCommon.IESRecordset

        Dim nodeType As Integer = 0
        Dim rtState As CESEnum_wiState = 3
        Dim i As Integer
        Dim sPicColNos As String = "", sLinkColNos As String = "", sFldLinkColIds As String = "", sFldLinkColNames As String = ""
        Dim oLinkInfo As Dictionary(Of String, String) = Nothing
        Dim sMultiFileColIds As String = ""

        ' Any error from here on, including those raised deliberately below, is shown by ErrHand
        ' before CleanUp runs.
        On Error GoTo ErrHand
        Me.GetNodeDesc(nodeType, rtState)
        bWi = False
        ' Only work-item node kinds send a work-item id to the repository; for every other kind an
        ' empty string is passed.
        If m_oState.RealType = CESEnum_DataTvType.Done OrElse
            m_oState.RealType = CESEnum_DataTvType.DoneRoot OrElse
            m_oState.RealType = CESEnum_DataTvType.Todo OrElse
            m_oState.RealType = CESEnum_DataTvType.TodoRoot OrElse
            m_oState.RealType = CESEnum_DataTvType.TodoReadOnly Then
            bWi = True
        End If

        ' The per-page filter switch is shown only when the filter box holds non-blank text.
        uoData.uoDetailTables.ShowPageFilter(index, Not String.IsNullOrEmpty(txtFilter.Text.Trim))

        ' View nodes read through the query repository, filtered by the selected master row's
        ' values. All other kinds read the record through cGetData.
        If m_oState.RealType = CESEnum_DataTvType.View Then
            Me.uoData.uoDetailTables.SetPageFilterChecked(index, SettingXmlHelper.GetPageFilter(m_oQry.GetSubTab(index).StdId))
            Dim bHasDtIdCol As Integer = 0
            Dim oQryRepo As ESQryRepo
            Dim oFlds As List(Of cESQryFld)
            oQryRepo = New ESQryRepo
            oQryRepo.Connect(g_newConnState, "", "")

            '处理选择字段时关联字段的过滤问题。
            oFlds = m_oQry.GetMainTabConfFld(m_oQry.GetSubTab(index).DtId)
            '注：MainGrid的实现是第一列为选择框.

            Dim xmlDoc As XmlDocument
            Dim xmlFilter As XmlElement
            Dim xmlCond As XmlElement
            xmlDoc = New XmlDocument
            xmlFilter = xmlDoc.CreateElement("filter")
            xmlFilter.SetAttribute("op", "and")

            ' Adds one cond per grid column whose name equals a configured field name, giving
            ' <filter op="and"><cond rtfId=".." v1=".."/>...</filter>. When ChkMultiSelect is
            ' False the cell is read one column to the right, so a field in column 2 takes
            ' Text(rowIndex, 3).
            For i = 0 To uoData.MainGrid.Columns.Count - 1
                For m = 0 To oFlds.Count - 1
                    If oFlds(m).FldName = uoData.MainGrid.Columns(i).Name Then
                        xmlCond = xmlDoc.CreateElement("cond")
                        xmlCond.SetAttribute("rtfId", oFlds(m).FldId)
                        If uoData.MainGrid.ChkMultiSelect Then
                            xmlCond.SetAttribute("v1", uoData.MainGrid.Text(rowIndex, i))
                        Else
                            xmlCond.SetAttribute("v1", uoData.MainGrid.Text(rowIndex, i + 1))
                        End If
                        xmlFilter.AppendChild(xmlCond)
                    End If
                Next
            Next

            ' GetFilter and GetFilterFlds are passed only when this tab's page filter is checked;
            ' otherwise the filter text and field list are empty strings.
            If uoData.uoDetailTables.GetPageFilterChecked(index) Then
                oRs = oQryRepo.GetData(Me.m_oQry, nRecCount, sHiddenCol, pageSize, pageIndex, xmlFilter.OuterXml, "", False, sortName, sortMode, GetFilter(), 0, m_oQry.GetSubTab(index).DtId, GetFilterFlds(m_oQry.Id))
            Else
                oRs = oQryRepo.GetData(Me.m_oQry, nRecCount, sHiddenCol, pageSize, pageIndex, xmlFilter.OuterXml, "", False, sortName, sortMode, "", 0, m_oQry.GetSubTab(index).DtId, "")
            End If

            ' A non-zero ErrNumber is raised again so that ErrHand reports it.
            If oQryRepo.ErrNumber Then
                Err.Raise(oQryRepo.ErrNumber, , oQryRepo.ErrDescription)
            End If
        Else
            ' An empty state (BEmpty) sends "0" in place of the record id and, for work items, in
            ' place of the work-item id.
            Me.uoData.uoDetailTables.SetPageFilterChecked(index, SettingXmlHelper.GetPageFilter(m_oTabsNew(index + 1).RtId))
            Dim oRepo As cGetData
            oRepo = New cGetData
            oRepo.Connect(g_newConnState, "", "")

            If uoData.uoDetailTables.GetPageFilterChecked(index) Then

                oRs = oRepo.GetData(Me.m_oTabsNew(index + 1), nRecCount, sHiddenCol, IIf(Me.m_oState.BEmpty, "0", Me.m_oState.RcId), IIf(bWi, IIf(Me.m_oState.BEmpty, "0", Me.m_oState.WiId), ""), pageSize, pageIndex, sortName, sortMode, "", GetFilter(), GetFilterFlds(m_oTabsNew(index + 1).RtId))

            Else
                oRs = oRepo.GetData(Me.m_oTabsNew(index + 1), nRecCount, sHiddenCol, IIf(Me.m_oState.BEmpty, "0", Me.m_oState.RcId), IIf(bWi, IIf(Me.m_oState.BEmpty, "0", Me.m_oState.WiId), ""), pageSize, pageIndex, sortName, sortMode, "", "", "")

            End If

            ' This branch detects failure by a Nothing recordset, while the View branch checks
            ' ErrNumber.
            If oRs Is Nothing Then
                Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
            End If
        End If

        '过滤掉隐藏的字段列
        oHead = New dataGridHeader

        ' The hidden-column list returned by the repository is replaced by the one GetHiddenCols
        ' derives from the recordset.
        sHiddenCol = oHead.GetHiddenCols(oRs, sHiddenCol, False)


        ' When the repository reports no total, the row count of the fetched page is used, so
        ' paging then sees only that page.
        If nRecCount = 0 Then nRecCount = oRs.rowCount
        Dim sFldName As String = ""
        Select Case Me.m_oState.RealType
            ' Template and work-item pages take their special columns from the stored per-tab
            ' field-name lists.
            Case CESEnum_DataTvType.TmpRW, CESEnum_DataTvType.TmpRO, CESEnum_DataTvType.TmpRWC, CESEnum_DataTvType.Done _
                    , CESEnum_DataTvType.DoneRoot, CESEnum_DataTvType.TodoRoot, CESEnum_DataTvType.Todo

                Dim sPicCols, sLinkCols, sFldLinkCols, sMultiFileCols As String
                sPicCols = m_arrPicCols(index)
                sLinkCols = m_arrLinkCols(index)
                sFldLinkCols = m_arrFldLinkCols(index)
                sMultiFileCols = m_arrMultiFileCols(index)

                ' Column numbers are 1-based (i + 1). If field "Photo" is at recordset position 2
                ' and listed in sPicCols, sPicColNos gets "3".
                If Not String.IsNullOrEmpty(sPicCols) Or Not String.IsNullOrEmpty(sLinkCols) Or Not String.IsNullOrEmpty(sFldLinkCols) Or Not String.IsNullOrEmpty(sMultiFileCols) Then
                    For i = 0 To oRs.fieldCount - 1
                        sFldName = oRs.fieldName(i)
                        If PubFunc.ItemExists(sFldName, sPicCols, ",") Then
                            PubFunc.AppItemToList(i + 1, sPicColNos, ",", False)
                        End If
                        If PubFunc.ItemExists(sFldName, sLinkCols, ",") Then
                            PubFunc.AppItemToList(i + 1, sLinkColNos, ",", False)
                        End If
                        If PubFunc.ItemExists(sFldName, sFldLinkCols, ",") Then
                            PubFunc.AppItemToList(i + 1, sFldLinkColIds, ",", False)
                            PubFunc.AppItemToList(sFldName & ":" & i + 1, sFldLinkColNames, ",", False)
                        End If
                        If PubFunc.ItemExists(sFldName, sMultiFileCols, ",") Then
                            PubFunc.AppItemToList(i + 1, sMultiFileColIds, ",", False)
                        End If
                    Next
                End If
                ' The packed form is "tab|numbers|name:number pairs". For tab index 0 with link
                ' field "Ref" at position 1, this gives "2|2|Ref:2".
                If sFldLinkColIds <> "" Then
                    sFldLinkColIds = (index + 2).ToString() & "|" & sFldLinkColIds & "|" & sFldLinkColNames
                End If
                oLinkInfo = GetFieldsDataFormat(Me.m_oTabsNew.Item(index + 1))
            ' These kinds get no special columns, and oLinkInfo stays Nothing.
            Case CESEnum_DataTvType.TodoReadOnly, CESEnum_DataTvType.View

            ' Query pages build the name lists from the field definitions. File fields feed
            ' sPicColNos, picture fields feed sLinkColNos, and other linked fields feed the
            ' field-link lists. The multi-file test is separate, so a field can be in two lists.
            Case CESEnum_DataTvType.Qry
                Dim sCanPreColId As String = "", sCanPreColFlds As String = "", sFldLink As String = "", sMultiFileFlds As String = ""

                Dim qryFld As cESQryFld
                For j As Integer = 0 To m_oQry.GetSubTab(index).Flds.Count - 1
                    qryFld = m_oQry.GetSubTab(index).Flds.Item(j)
                    sFldName = qryFld.FldName

                    If qryFld.BaseType = CESEnum_BaseType.tFILE Then
                        PubFunc.AppItemToList(sFldName, sCanPreColId, ",", False)
                    ElseIf qryFld.BaseType = CESEnum_BaseType.tPICTURE Then
                        PubFunc.AppItemToList(sFldName, sCanPreColFlds, ",", False)
                    ElseIf qryFld.LinkType <> Enum_LinkType.eNoLink Then
                        If qryFld.BaseType <> CESEnum_BaseType.tFILE AndAlso qryFld.BaseType <> CESEnum_BaseType.tPICTURE Then
                            ' A non-empty alias replaces the field name here, and that value is
                            ' what gets matched against recordset field names below.
                            PubFunc.AppItemToList(IIf(String.IsNullOrEmpty(qryFld.Alias), sFldName, qryFld.Alias), sFldLink, ",", False)
                        End If
                    End If
                    If qryFld.SpecialBaseType = CESEnum_SpecialBaseType.eMultiFile Then
                        PubFunc.AppItemToList(sFldName, sMultiFileFlds, ",", False)
                    End If
                Next
                If Not String.IsNullOrEmpty(sCanPreColId) OrElse Not String.IsNullOrEmpty(sCanPreColFlds) OrElse
                        Not String.IsNullOrEmpty(sFldLink) OrElse
                     Not String.IsNullOrEmpty(sMultiFileFlds) Then

                    For nCol As Integer = 0 To oRs.fieldCount - 1
                        sFldName = oRs.fieldName(nCol)
                        If PubFunc.ItemExists(sFldName, sCanPreColId, ",") Then
                            PubFunc.AppItemToList(nCol + 1, sPicColNos, ",", False)
                        End If

                        If PubFunc.ItemExists(sFldName, sCanPreColFlds, ",") Then
                            PubFunc.AppItemToList(nCol + 1, sLinkColNos, ",", False)
                        End If

                        If PubFunc.ItemExists(sFldName, sFldLink, ",") Then
                            PubFunc.AppItemToList(nCol + 1, sFldLinkColIds, ",", False)
                            PubFunc.AppItemToList(sFldName & ":" & nCol + 1, sFldLinkColNames, ",", False)
                        End If
                        If PubFunc.ItemExists(sFldName, sMultiFileFlds, ",") Then
                            PubFunc.AppItemToList(nCol + 1, sMultiFileColIds, ",", False)
                        End If
                    Next
                End If

                If sFldLinkColIds <> "" Then
                    sFldLinkColIds = (index + 2).ToString() & "|" & sFldLinkColIds & "|" & sFldLinkColNames
                End If

                oLinkInfo = GetQryDataFormat(Me.m_oQry.GetSubTab(index).Flds)

            ' The remaining node kinds add no special columns, so every column list stays empty.
            Case CESEnum_DataTvType.RecentUse

            Case CESEnum_DataTvType.Notice

            Case CESEnum_DataTvType.ExpiredNotice

            Case CESEnum_DataTvType.ValidNotice

            Case CESEnum_DataTvType.PersonalSearch

            Case CESEnum_DataTvType.ConnectSearch

            Case CESEnum_DataTvType.Hanging

            Case CESEnum_DataTvType.NoticeRoot

            Case CESEnum_DataTvType.GroupReportRoot

            Case CESEnum_DataTvType.Order, CESEnum_DataTvType.OrderOperate, CESEnum_DataTvType.HangingRoot, CESEnum_DataTvType.AuthManage,
                 CESEnum_DataTvType.ExpressStorageApp, CESEnum_DataTvType.ExpressTranAndUse, CESEnum_DataTvType.ExpressLibManage, CESEnum_DataTvType.ExpressService,
                 CESEnum_DataTvType.SpeStgApp, CESEnum_DataTvType.SpeRoomLookStatistics

            Case CESEnum_DataTvType.InBox

            Case CESEnum_DataTvType.OutBox

            Case CESEnum_DataTvType.InBoxRoot

            Case CESEnum_DataTvType.OutBoxRoot

            Case Else

        End Select

        ' Preview selection is switched on once a page has picture or link columns. It is never
        ' switched off here.
        If Not Me.uoData.ShowPreviewSelect Then
            uoData.ShowPreviewSelect = Not (sPicColNos = "" And sLinkColNos = "")
        End If

        ' MakeLinkNos runs on the link columns before TransRs, which converts the recordset using
        ' m_arrLinkNos. The nStart and nEnd passed to TransRs are forwarded to SetDetailData.
        MakeLinkNos(oRs, sLinkColNos, True)

        dtReturn = TransData.TransRs(oRs, sLinkColNos, m_arrLinkNos, nStart, nEnd)

        Me.uoData.SetDetailData(index, pageSize, dtReturn, sHiddenCol, sortName, sortMode, nRecCount, pageIndex, sPicColNos, sLinkColNos, m_arrLinkNos, popGridHeader, sFldLinkColIds, oLinkInfo, nStart, nEnd, sMultiFileColIds)

        ' Column widths are applied only when the data came from m_oTabsNew, not from the query of
        ' a View node.
        If Me.m_oState.RealType <> CESEnum_DataTvType.View Then
            Me.SetRtFldColumnWidth(index, sHiddenCol)
        End If



' Reached both on success and through Resume after an error, so the references are released on
' either path.
CleanUp:
        dtReturn = Nothing
        oRs = Nothing

        Exit Sub
ErrHand:
        ' Resume CleanUp clears the error state as well as jumping, so the sub ends normally after
        ' the message.
        ErrorControl.EchoError(Err.Number, Err.Description, Err.Source, True, 0)
        Resume CleanUp
    End Sub

    ''' <summary>
    ''' Opens a new work-item repository connection on each call and returns that repository's
    ''' HasUnComWi answer for the given work-item id.
    ''' </summary>
    Private Function HasUnComWi(ByVal wi As String) As Boolean
        Dim rpo_Wi As cWorkItemRepo
        rpo_Wi = New cWorkItemRepo
        rpo_Wi.Connect(g_newConnState, "", "")
        Return rpo_Wi.HasUnComWi(wi)
    End Function

End Class
End Namespace
