Imports CLDBCommon
Imports System.Xml

Namespace FenvaVex
''' <summary>The workbench's helpers the other pieces of uo_Data call: search text, column kinds and formats, the record at hand, tree refresh.</summary>
Partial Public Class uo_Data
    Inherits Uo_BaseControl

    ''' <summary>Builds the tree once the control shows (queued by Init).</summary>
    Private Sub InitTreeQueued()
        InitTree()
    End Sub

    ''' <summary>The search text of the toolbar.</summary>
    Private Function GetFilter() As String
        Return txtFilter.Text.Trim
    End Function

    ''' <summary>The fields the search text looks in for node id (a comma list; "" all fields).</summary>
    Private Function GetFilterFlds(ByVal id As String) As String
        Dim flds As String = ""
        Dim filterXml As XmlNode = SettingXmlHelper.GetFilterXml(id)
        If filterXml Is Nothing Then Return ""
        For Each el As XmlElement In filterXml.SelectNodes(".//*[@rtfName]")
            AppItemToList(el.GetAttribute("rtfName"), flds, ",", False)
        Next
        Return flds
    End Function

    ''' <summary>The display formats of a table's fields by column name (alias when set).</summary>
    Private Function GetFieldsDataFormat(ByVal tab As ESRtTable) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For Each f As ESRtField In tab.Fields
            If f.DataFormat <> "" Then d(IIf(f.Alias = "", f.Name, f.Alias)) = FormatOfXml(f.DataFormat)
        Next
        Return d
    End Function

    Private Function GetQryDataFormat(ByVal flds As cESQryFlds) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For Each f As cESQryFld In flds
            If f.DataFormat <> "" Then d(IIf(f.Alias = "", f.FldName, f.Alias)) = FormatOfXml(f.DataFormat)
        Next
        Return d
    End Function

    ''' <summary>
    ''' The grid's format of a field's format XML (root/numeral, as frmDgn_FldDataFormat writes it): a number's
    ''' decimals, thousands and negative style, a date or time as the dialog's samples show it, a custom number
    ''' format without its [colour] parts; "" for 常规.
    ''' </summary>
    Private Shared Function FormatOfXml(ByVal xml As String) As String
        Dim doc As New XmlDocument
        doc.LoadXml(xml)
        Dim n As XmlElement = CType(doc.SelectSingleNode("root/numeral"), XmlElement)
        Select Case CInt(n.GetAttribute("class"))
            Case modFldFormat.CESEnum_FontClass.Numerial
                Dim f As String = If(n.GetAttribute("thousand") = "1", "#,##0", "0") & If(CInt(n.GetAttribute("digits")) > 0, "." & New String("0"c, CInt(n.GetAttribute("digits"))), "")
                Select Case CInt(n.GetAttribute("negative"))
                    Case modFldFormat.CESEnum_FontNegative.Format2, modFldFormat.CESEnum_FontNegative.Format3 : Return f & ";(" & f & ")"
                    Case modFldFormat.CESEnum_FontNegative.Format4 : Return f & ";" & f
                End Select
                Return f
            Case modFldFormat.CESEnum_FontClass.DateTime
                Return {"yyyy/M/dd", "yy/M/dd", "M/dd", "M/dd/yy", "dd-MMM-yy", "yyyy年M月dd日", "yyyy/M/dd H:mm:ss", "yyyy/M", "yyyy年M月"}(CInt(n.GetAttribute("dataType")) - 1)
            Case modFldFormat.CESEnum_FontClass.Time
                Return {"H:mm", "h:mm tt", "H:mm:ss", "h:mm:ss tt", "H时mm分", "H时mm分ss秒", "tt h:mm", "tt h:mm:ss"}(CInt(n.GetAttribute("timeType")) - 1)
            Case modFldFormat.CESEnum_FontClass.Custom
                Return System.Text.RegularExpressions.Regex.Replace(n.GetAttribute("customType"), "\[[^\]]*\]", "")
        End Select
        Return ""
    End Function

    ''' <summary>Collects the picture, file and multi-file columns of the loaded tables (by column name), and those of each detail table (m_arr*, by tab).</summary>
    Private Sub GetPicLinkColsInTables()
        m_sPicCols = "" : m_sLinkCols = "" : m_sMultiFileCols = "" : m_sFldLinkCols = ""
        If m_oTabsNew Is Nothing Then Exit Sub
        ReDim m_arrPicCols(m_oTabsNew.Count - 1), m_arrLinkCols(m_oTabsNew.Count - 1), m_arrFldLinkCols(m_oTabsNew.Count - 1), m_arrMultiFileCols(m_oTabsNew.Count - 1)
        For t As Integer = 0 To m_oTabsNew.Count - 1
            For Each f As ESRtField In m_oTabsNew(t).Fields
                Dim n As String = IIf(f.Alias = "", f.Name, f.Alias)
                If f.BaseType = CESEnum_BaseType.tPICTURE Then AppItemToList(n, m_sPicCols, ",", False)
                If f.BaseType = CESEnum_BaseType.tFILE Then AppItemToList(n, m_sLinkCols, ",", False)
                If t > 0 AndAlso f.BaseType = CESEnum_BaseType.tPICTURE Then AppItemToList(n, m_arrPicCols(t - 1), ",", False)
                If t > 0 AndAlso f.BaseType = CESEnum_BaseType.tFILE Then AppItemToList(n, m_arrLinkCols(t - 1), ",", False)
            Next
        Next
    End Sub

    ''' <summary>The link numbers of the link columns linkNos (1-based column numbers) for each row, into m_arrLinkNos.</summary>
    Private Sub MakeLinkNos(ByVal rs As IESRecordset, ByVal linkNos As String, ByVal append As Boolean)
        m_arrLinkNos = Nothing
        If linkNos = "" OrElse rs Is Nothing OrElse rs.rowCount = 0 Then Exit Sub
        Dim cols() As String = linkNos.Split(","c)
        ReDim m_arrLinkNos(cols.Length - 1, rs.rowCount - 1)
        rs.MoveFirst()
        For r As Integer = 0 To rs.rowCount - 1
            For c As Integer = 0 To cols.Length - 1
                m_arrLinkNos(c, r) = rs.fieldsText(CInt(cols(c)) - 1, "")
            Next
            rs.MoveNext()
        Next
        rs.MoveFirst()
    End Sub

    ''' <summary>The 1-based numbers of the query's picture columns into picNos.</summary>
    Private Sub MakePicNos(ByVal rs As IESRecordset, ByRef picNos As String)
        picNos = ""
        If rs Is Nothing OrElse m_oQry Is Nothing Then Exit Sub
        For i As Integer = 0 To rs.fieldCount - 1
            For Each f As cESQryFld In m_oQry.Flds
                If rs.fieldName(i) = IIf(f.Alias = "", f.FldName, f.Alias) AndAlso f.BaseType = CESEnum_BaseType.tPICTURE Then AppItemToList(i + 1, picNos, ",", False)
            Next
        Next
    End Sub

    ''' <summary>Fits the main grid's columns to their text.</summary>
    Private Sub SetRtFldColumnWidth(ByVal errors As String)
        UoData.MainGrid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
    End Sub

    ''' <summary>Fits the columns of the detail table index to their text.</summary>
    Private Sub SetRtFldColumnWidth(ByVal index As Integer, ByVal hiddenCols As String)
        If index < UoData.uoDetailTables.tab.TabPages.Count AndAlso UoData.uoDetailTables.tab.TabPages(index).Controls.Count > 0 Then
            CType(UoData.uoDetailTables.tab.TabPages(index).Controls(0), Uo_PageData).dataGrid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
        End If
    End Sub

    Private Sub SetQryColumnWidth()
        SetRtFldColumnWidth("")
    End Sub

    ''' <summary>Offers the picture preview when the rows have picture or link columns.</summary>
    Private Sub InitLinkPic(ByVal rs As IESRecordset, ByVal hiddenCols As String, ByVal sortName As String, ByVal sortMode As SortOrder)
        UoData.ShowPreviewSelect = (m_sPicCols <> "" OrElse m_sLinkCols <> "")
    End Sub

    ''' <summary>Whether a record is at hand (rcId set); says so when not.</summary>
    Private Function IsRcIdExisted(ByVal rcId As String) As Boolean
        If rcId <> "" AndAlso rcId <> "0" Then Return True
        EchoMsg(LoadResString(27665), True, LoadResString(14))
        Return False
    End Function

    ''' <summary>Opens the record of the row: its work item when the row has one, else the record itself.</summary>
    Private Sub OpenCaseOrWi(ByVal bReadOnly As Boolean)
        If m_oState.BEmpty Then Exit Sub
        If m_oState.WiId <> "" AndAlso Not bReadOnly Then
            DealWi(False, True)
        Else
            OpenCase(bReadOnly)
        End If
    End Sub

    ''' <summary>Opens the row's work item in the add-in to be done (or, with readOnly, looked at).</summary>
    Private Sub DealWi(ByVal isAsync As Boolean, ByVal showWi As Boolean)
        Dim rcId As String = String.Empty
        Dim wiId As String = String.Empty
        If Not m_oState.BEmpty AndAlso grd.CurrentRowIndex >= 0 Then GetRcId_(rcId, wiId)
        If Not IsRcIdExisted(rcId) Then Exit Sub
        If Not CesControl.MarkOpen(rcId, wiId, False, True, False, True) Then Exit Sub
        CesControl.OpenCase(rcId, False, False, Nothing, m_iBannerId, True, m_oMenuState.bReDo, wiId, showWi)
    End Sub

    ''' <summary>Whether the items of task tId may be done together (frmRun_BatchDealWi): the task's 允许批量办理 (CanBatchDealWi).</summary>
    Private Function CanBatchDealWi(ByVal tId As String) As Boolean
        Dim ps As New cESParams
        ps.SetValue(-1, "TId", CInt(Val(tId)), ESDataTypes.ESDtInt4)
        Using rs As IESRecordset = DBHelper.CreateDba(g_newConnState, "").ExecQuery("select CanBatchDealWi from ES_wfTask where TId=?", ps)
            Return Not rs.eof AndAlso CInt(rs.fields(0)) = 1
        End Using
    End Function

    ''' <summary>The checked work items are done together: the values frmRun_BatchDealWi asks for go into their records, and each goes on to the next task.</summary>
    Private Sub BatchDealWi()
        Dim wiIds As New List(Of String), rcIds As New List(Of String)
        For r As Integer = 0 To grd.RowCount - 1
            If grd.Checked(r) Then wiIds.Add(grd.Text(r, m_oGridHeader.wiId)) : rcIds.Add(grd.Text(r, m_oGridHeader.rcId))
        Next
        Dim datas As String = ""
        If New frmRun_BatchDealWi().ShowAndReturn(m_oTabsNew, m_oState.RtId, datas) <> DialogResult.OK Then Exit Sub
        If Not g_oEMnew.BatchDealWi(m_oState.RtId.Split("/"c)(0), wiIds.ToArray, rcIds.ToArray, datas) Then
            EchoError(g_oEMnew.ErrNumber, g_oEMnew.ErrDescription, "uo_Data.BatchDealWi", True, 0)
            Exit Sub
        End If
        RefreshTree(True, True)
    End Sub

    ''' <summary>Makes a Word document from the Word template at hand (frmDgn_CreateWord; reached only with a licence above level 3).</summary>
    Private Sub CreateWord()
        Call New frmDgn_CreateWord().ShowAndReturn(m_oState.RtId)
    End Sub

    ''' <summary>Opens or closes the notice of the row's record.</summary>
    Private Sub ChgNoticeState()
        If m_oState.BEmpty Then Exit Sub
        If CMControl.EditNotice("", m_oState.RcId) Then RefreshGrid("", "")
    End Sub

    ''' <summary>Rebuilds the tree, keeping the node at hand selected, and its list.</summary>
    Private Sub RefreshTree(ByVal keepNode As Boolean, ByVal refreshGrid As Boolean)
        Dim key As String = IIf(keepNode AndAlso tv.CurrentNode IsNot Nothing, m_oState.NodKey, "")
        InitTree(key)
        If refreshGrid Then Me.RefreshGrid("", "")
    End Sub

    Private Sub RefreshForm()
        RefreshTree(True, True)
    End Sub

    ''' <summary>The kind of the node at hand and the state of its work items (to do, done, or none: Completed).</summary>
    Private Sub GetNodeDesc(ByRef nodeType As Integer, ByRef rtState As CESEnum_wiState)
        nodeType = m_oState.RealType
        Select Case m_oState.RealType
            Case CESEnum_DataTvType.Todo, CESEnum_DataTvType.TodoRoot, CESEnum_DataTvType.TodoReadOnly
                rtState = CESEnum_wiState.ToDo
            Case CESEnum_DataTvType.Done, CESEnum_DataTvType.DoneRoot
                rtState = CESEnum_wiState.Done
            Case Else
                rtState = CESEnum_wiState.Completed
        End Select
    End Sub

    ''' <summary>Adds the data filters the user keeps (ES_DataFilter) under their templates' nodes, of rtId only when given.</summary>
    Private Sub ShowDataFilters(ByVal rtId As String, ByVal id As Integer)
        Dim oRs As IESRecordset = Nothing
        Try
            Dim sql As String = "select Id,RtId,Name from ES_DataFilter where UserId=" & g_newConnState.loginInfo.userId
            Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState, "")
            oRs = dba.ExecQuery(sql)
            Do While Not oRs.eof
                Dim r As String = oRs.fieldsText("RtId")
                If rtId = "" OrElse rtId = r Then
                    For Each tp As CESEnum_DataTvType In {CESEnum_DataTvType.TmpRWC, CESEnum_DataTvType.TmpRW, CESEnum_DataTvType.TmpRO}
                        Dim parent As String = TvNodeKey.NodeKey(tp, r)
                        If tv.GetNode(parent) IsNot Nothing Then
                            tv.AddNode(TvNodeKey.NodeKey(CESEnum_DataTvType.FilterFolder, r & ":" & oRs.fieldsText("Id")) & "|" & parent, oRs.fieldsText("Name"), parent, DataKey.NodeIcon(CESEnum_DataTvType.FilterFolder))
                        End If
                    Next
                End If
                oRs.MoveNext()
            Loop
        Catch ex As Exception
            EchoError(-1, ex.Message, "uo_Data.ShowDataFilters", True, 0)
        End Try
    End Sub

#Region "Handlers"
    Private Sub btnFilter_Click(sender As Object, e As EventArgs) Handles btnFilter.Click
        RefreshGrid(1)
    End Sub

    Private Sub txtFilter_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFilter.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            RefreshGrid(1)
        End If
    End Sub

    Private Sub btnFilterDown_Click(sender As Object, e As EventArgs) Handles btnFilterDown.Click, mFind.Click, tPopSearch.Click
        FindData()
    End Sub

    Private Sub mRefresh_Click(sender As Object, e As EventArgs) Handles mRefresh.Click, tbRefresh.Click, tPopRefresh.Click
        RefreshTree(True, True)
    End Sub

    Private Sub mOpen_Click(sender As Object, e As EventArgs) Handles mOpen.Click, mPopOpen.Click
        OpenCaseOrWi(True)
    End Sub

    ''' <summary>A recently filled template (最近使用; the item's Name is its RtId) opens a new record of it.</summary>
    Private Sub lvRecOpen_DoubleClick(sender As Object, e As EventArgs) Handles lvRecOpen.DoubleClick
        If lvRecOpen.SelectedItems.Count > 0 Then NewCaseByRtId(lvRecOpen.SelectedItems(0).Name)
    End Sub

    ''' <summary>The row clicked becomes the record at hand (its state and the menus that fit it); a right click shows the row's menu.</summary>
    Private Sub grd_MouseClick(sender As Object, e As MouseEventArgs) Handles grd.MouseClick
        RowColChanged(grd.CurrentRowIndex)
        If e.Button = MouseButtons.Right Then popGrid.Show(grd, e.Location)
    End Sub

    Private Sub grd_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        If e.RowIndex >= 0 Then OpenCaseOrWi(m_oState.WiId = "")
    End Sub

    Private Sub mNew_Click(sender As Object, e As EventArgs) Handles mNew.Click, tPopNew.Click
        NewItem()
    End Sub

    Private Sub mUpd_Click(sender As Object, e As EventArgs) Handles mUpd.Click, mPopUpd.Click
        OpenItem()
    End Sub

    Private Sub mDel_Click(sender As Object, e As EventArgs) Handles mDel.Click, mPopDel.Click
        DeleteItem()
    End Sub

    Private Sub mDo_Click(sender As Object, e As EventArgs) Handles mDo.Click, mPopDo.Click, tbDo.Click
        If UoData.ShowMultiSelect AndAlso grd.CheckedRowsCount > 1 Then BatchDealWi() : Exit Sub
        DealWi(True, True)
    End Sub

    Private Sub mRedo_Click(sender As Object, e As EventArgs) Handles mRedo.Click, mPopRedo.Click
        RedoWi()
    End Sub

    Private Sub mUndo_Click(sender As Object, e As EventArgs) Handles mUndo.Click, mPopUndo.Click
        UndoWi()
    End Sub

    Private Sub mProc_Click(sender As Object, e As EventArgs) Handles mProc.Click, mPopProc.Click
        ProcWi()
    End Sub

    Private Sub mLock_Click(sender As Object, e As EventArgs) Handles mLock.Click, mUnlock.Click
        ChgLockState()
    End Sub

    Private Sub mNotice_Click(sender As Object, e As EventArgs) Handles mNotice.Click, mClose.Click
        ChgNoticeState()
    End Sub

    Private Sub tbCreateWord_Click(sender As Object, e As EventArgs) Handles tbCreateWord.Click, mPopCreateWord.Click
        If g_newConnState.loginInfo.feature > 3 Then CreateWord()
    End Sub

    Private Sub mImportData_Click(sender As Object, e As EventArgs) Handles mImportData.Click, tPopImportData.Click
        ImportData()
    End Sub

    Private Sub mBack_Click(sender As Object, e As EventArgs) Handles mBack.Click, mPopBack.Click, tbBack.Click
        BackWi()
    End Sub

    Private Sub mRelease_Click(sender As Object, e As EventArgs) Handles mRelease.Click, mPopRelease.Click, tbRelease.Click, mRollback.Click, mPopRollback.Click, tbRollback.Click
        ReleaseWi()
    End Sub

    Private Sub mRepear_Click(sender As Object, e As EventArgs) Handles mRepear.Click, mPopRepear.Click, tbRepear.Click
        DeleteCase(False)
    End Sub

    Private Sub mStopProc_Click(sender As Object, e As EventArgs) Handles mStopProc.Click, mPopStopProc.Click
        EndProc(True)
    End Sub

    Private Sub mDelProc_Click(sender As Object, e As EventArgs) Handles mDelProc.Click, mPopDelProc.Click
        EndProc(False)
    End Sub

    Private Sub mCaseInfo_Click(sender As Object, e As EventArgs) Handles mCaseInfo.Click
        If Not m_oState.BEmpty Then Call New frmDat_CaseInfo().ShowAndReturn(m_oState.RtId.Split("/"c)(0), m_oState.RcId)
    End Sub

    ''' <summary>The Word template's own sub-template (frmDgn_WordSubTmp); once one is set the template is read anew.</summary>
    Private Sub mWordSubTmp_Click(sender As Object, e As EventArgs) Handles mWordSubTmp.Click
        If m_oESTmpWord IsNot Nothing AndAlso New frmDgn_WordSubTmp().ShowAndReturn(m_oESTmpWord) = DialogResult.OK Then GetTmpWord_(m_oESTmpWord.RtId)
    End Sub

    Private Sub mSelectHiddenField_Click(sender As Object, e As EventArgs) Handles mSelectHiddenField.Click
        If m_oTabsNew IsNot Nothing AndAlso New frmRun_selectHiddenField().ShowAndReturn(m_oTabsNew) = DialogResult.OK Then RefreshGrid("", "")
    End Sub

    ''' <summary>Freezes the columns up to the current one (lock), or frees them all (unlock).</summary>
    Private Sub mPopLockCol_Click(sender As Object, e As EventArgs) Handles mPopLockCol.Click, mPopUnLockCol.Click
        If sender Is mPopUnLockCol Then
            If grd.ColumnCount > 0 Then grd.Columns(0).Frozen = False
        ElseIf grd.CurrentCell IsNot Nothing Then
            grd.Columns(grd.CurrentCell.ColumnIndex).Frozen = True
        End If
    End Sub

    ''' <summary>Another page or order of the main list.</summary>
    Private Sub UoData_PageIndexChangedWithOrderBy(pageIndex As Integer, pageSize As Integer, sortName As String, sortMode As SortOrder) Handles UoData.PageIndexChangedWithOrderBy
        RefreshGrid(pageIndex, pageSize, sortName, sortMode)
    End Sub

    ''' <summary>A detail tab chosen, or another page or order of it: its rows of the record at hand.</summary>
    Private Sub UoData_PageIndexChangedWithOrderByOnTabPage(tabIndex As Integer, pageIndex As Integer, pageSize As Integer, sortName As String, sortMode As SortOrder) Handles UoData.PageIndexChangedWithOrderByOnTabPage
        Page_RefreshData(tabIndex, grd.CurrentRowIndex, pageIndex, pageSize, sortName, sortMode)
    End Sub

    ''' <summary>A field linking to another record: that record opens to be looked at.</summary>
    Private Sub UoData_OpenLinkCase(r As Integer, c As Integer, linkInfo As String) Handles UoData.OpenLinkCase
        If linkInfo <> "" Then CesControl.OpenCase(linkInfo, True, False, Nothing, m_iBannerId, False, False, "", False)
    End Sub

    Private Sub UoMap_EventDoubleClick(toType As String, objId As Integer, itemId As Integer) Handles UoMap.EventDoubleClick
        RaiseEvent eventDoubleClick(toType, objId, itemId)
    End Sub
#End Region

#Region "Work items"
    ''' <summary>Sends the work item at hand back to the task before its own, and tells the application's other clients (as the add-in's 退回 does).</summary>
    Private Sub BackWi()
        Dim rcId As String = String.Empty, wiId As String = String.Empty, reSave As String = String.Empty
        GetRcId_(rcId, wiId)
        If Not IsRcIdExisted(rcId) Then Exit Sub
        If Not g_oEMnew.BackWorkItem(wiId, reSave, rcId, m_oState.RtId.Split("/"c)(0), "", "", New cSaveResult) Then
            EchoError(g_oEMnew.ErrNumber, g_oEMnew.ErrDescription, "uo_Data.BackWi", True, 0)
            Exit Sub
        End If
        AppItemToList(wiId, reSave)
        CMControl.SendESMsg(CESEnum_IMesop.IMESOP_RETURNWI, "", "", "", reSave, "", "")
        RefreshTree(True, True)
    End Sub

    ''' <summary>The work item the user has taken waits again at its task (release, rollback).</summary>
    Private Sub ReleaseWi()
        Dim rcId As String = String.Empty, wiId As String = String.Empty
        GetRcId_(rcId, wiId)
        If Not IsRcIdExisted(rcId) Then Exit Sub
        If Not g_oEMnew.ReleaseWorkItem(wiId) Then
            EchoError(g_oEMnew.ErrNumber, g_oEMnew.ErrDescription, "uo_Data.ReleaseWi", True, 0)
            Exit Sub
        End If
        RefreshTree(True, True)
    End Sub

    ''' <summary>Stops (stopOnly) or deletes the process of the record at hand, when the user says so.</summary>
    Private Sub EndProc(ByVal stopOnly As Boolean)
        Dim rcId As String = String.Empty, wiId As String = String.Empty
        GetRcId_(rcId, wiId)
        If Not IsRcIdExisted(rcId) Then Exit Sub
        If EchoMsg(IIf(stopOnly, mStopProc.Text, mDelProc.Text) & "?", QuestionStyle(), LoadResString(14)).Equals(DialogResult.No) Then Exit Sub
        If Not If(stopOnly, g_oEMnew.StopProc(rcId), g_oEMnew.DelProc(rcId)) Then
            EchoError(g_oEMnew.ErrNumber, g_oEMnew.ErrDescription, "uo_Data.EndProc", True, 0)
            Exit Sub
        End If
        RefreshTree(True, True)
    End Sub
#End Region

#Region "Export"
    ''' <summary>Exports the list (all its pages when all) to text (one file, or a file a table when multiFile) or, with excel, to a workbook.</summary>
    Private Sub ExportList(ByVal all As Boolean, ByVal excel As Boolean, ByVal multiFile As Boolean)
        If m_oState.BEmpty Then Exit Sub
        Dim pageIndex As Integer = UoData.MainCurrentPageIndex
        If all Then RefreshGrid(1, 0, UoData.MainSortName, UoData.MainSortMode)
        Dim nodeType As Integer, state As CESEnum_wiState
        GetNodeDesc(nodeType, state)
        If excel Then
            ExportData.ExportExl(m_sName, grd, m_oState.RealType, m_oState.HCols, m_oState.TId, state, CESEnum_wiState1.Waiting, m_oTabsNew,
                                 m_oGridHeader.rcId, m_oGridHeader.wiId, m_oGridHeader.canExport, m_oMenuState.bExportT)
        Else
            ExportData.ExportToTxt(multiFile, m_sName, grd, m_oState.RealType, m_oState.HCols, m_oState.TId, state, CESEnum_wiState1.Waiting, m_oTabsNew,
                                   m_oGridHeader.rcId, m_oGridHeader.wiId, m_oGridHeader.canExport, m_oMenuState.bExportT)
        End If
        If all Then RefreshGrid(pageIndex, ShowData.PageSize, UoData.MainSortName, UoData.MainSortMode)
    End Sub

    Private Sub mExportExlAll_Click(sender As Object, e As EventArgs) Handles mExportExlAll.Click, tPopExportExlAll.Click
        ExportList(True, True, False)
    End Sub

    Private Sub mExportExlCurrentPage_Click(sender As Object, e As EventArgs) Handles mExportExlCurrentPage.Click, tPopExportExlCurrentPage.Click
        ExportList(False, True, False)
    End Sub

    Private Sub mExportTxtAll_Click(sender As Object, e As EventArgs) Handles mExportTxtAll.Click, tPopExportTxtAll.Click
        ExportList(True, False, False)
    End Sub

    Private Sub mExportTxtCurrentPage_Click(sender As Object, e As EventArgs) Handles mExportTxtCurrentPage.Click, tPopExportTxtCurrentPage.Click
        ExportList(False, False, False)
    End Sub

    Private Sub mExportTxtsAll_Click(sender As Object, e As EventArgs) Handles mExportTxtsAll.Click, tPopExportTxtsAll.Click
        ExportList(True, False, True)
    End Sub

    Private Sub mExportTxtsCurrentPage_Click(sender As Object, e As EventArgs) Handles mExportTxtsCurrentPage.Click, tPopExportTxtsCurrentPage.Click
        ExportList(False, False, True)
    End Sub
#End Region

#Region "Forms, notices, views"
    ''' <summary>
    ''' The forms of the checked rows (else of the row at hand) saved to files (opType 0) or printed
    ''' (1) by the add-in, through frmRun_DataPrint: the main table's fields, the records and the
    ''' template's sheets.
    ''' </summary>
    Private Sub ExportOrPrintRep(ByVal opType As Integer)
        Dim rcIds As String = ""
        For r As Integer = 0 To grd.RowCount - 1
            If m_oGridHeader.rcId <> 0 AndAlso grd.Checked(r) Then AppItemToList(grd.Text(r, m_oGridHeader.rcId), rcIds, ",", False)
        Next
        If rcIds = "" AndAlso Not m_oState.BEmpty Then rcIds = m_oState.RcId
        If Not IsRcIdExisted(rcIds) Then Exit Sub
        Dim rtId As String = m_oState.RtId.Split("/"c)(0)
        Dim doc As New Xml.XmlDocument
        Dim root As Xml.XmlElement = doc.AppendChild(doc.CreateElement("data"))
        If m_oTabsNew IsNot Nothing AndAlso m_oTabsNew.Count > 0 Then
            For Each f As ESRtField In m_oTabsNew(0).Fields
                Dim c As Xml.XmlElement = root.AppendChild(doc.CreateElement("col"))
                c.SetAttribute("id", CStr(f.Id))
                c.SetAttribute("name", f.Name)
            Next
        End If
        Dim ids As Xml.XmlElement = root.AppendChild(doc.CreateElement("rcIds"))
        ids.SetAttribute("num", CStr(rcIds.Split(","c).Length))
        ids.SetAttribute("noNum", "0")
        ids.InnerText = rcIds
        Dim repo As New cTmpRepo
        repo.Connect(g_newConnState, "", "")
        Dim t As cTmp = repo.GetOne(rtId, CESEnum_KeyName.id, False)
        root.AppendChild(doc.CreateElement("Sheet")).InnerText = If(t Is Nothing, "", String.Join(",", t.Sheets.Select(Function(s) s.SheetName)))
        Call New frmRun_DataPrint().ShowAndReturn(doc.OuterXml, opType, rtId)
    End Sub

    Private Sub mExportRep_Click(sender As Object, e As EventArgs) Handles mExportRep.Click, tPopExportRep.Click, mPopExportRepG.Click
        ExportOrPrintRep(0)
    End Sub

    Private Sub mPrintRep_Click(sender As Object, e As EventArgs) Handles mPrintRep.Click, tPopPrintRep.Click, mPopPrintRepG.Click
        ExportOrPrintRep(1)
    End Sub

    ''' <summary>The record at hand is opened and saved again by the add-in (its rules run anew).</summary>
    Private Sub mReSave_Click(sender As Object, e As EventArgs) Handles mReSave.Click, mPopResave.Click
        If Not IsRcIdExisted(m_oState.RcId) Then Exit Sub
        If CesControl.ResaveCase(m_oState.RcId) Then RefreshGrid(m_oState.RcId, m_oState.WiId)
    End Sub

    ''' <summary>The log of the record at hand: who opened, saved and printed it (frmRun_RcEditLog).</summary>
    Private Sub mPopPrintLog_Click(sender As Object, e As EventArgs) Handles mPopPrintLog.Click
        If IsRcIdExisted(m_oState.RcId) Then Call New frmRun_RcEditLog().ShowAndReturn(m_oState.RcId)
    End Sub

    ''' <summary>相关文档: the documents related to the record at hand (CMControl.CaseRelaDocs).</summary>
    Private Sub mPopDoc_Click(sender As Object, e As EventArgs) Handles mPopDoc.Click
        If IsRcIdExisted(m_oState.RcId) Then CMControl.CaseRelaDocs(m_oState.RcId, tv.CurrentNode.Text, Nothing)
    End Sub

    ''' <summary>批量导入Excel文件: each workbook chosen becomes a new record of the template (the add-in's CaseSaveAs); the files that fail are named with their reason.</summary>
    Private Sub tPopBatchImportExcel_Click(sender As Object, e As EventArgs) Handles tPopBatchImportExcel.Click
        Dim rtId As String = CurrentRtId_()
        If rtId = "" Then Exit Sub
        Dim dlg As New OpenFileDialog With {.Multiselect = True, .Filter = "Excel|*.xlsx;*.xls", .InitialDirectory = SettingXmlHelper.GetDftPath(CESEnum_pathType.BatchImportExcelPath)}
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        SettingXmlHelper.SetDftPath(CESEnum_pathType.BatchImportExcelPath, IO.Path.GetDirectoryName(dlg.FileNames(0)))
        Dim nextWfts As String = "", errs As String = ""
        For Each file As String In dlg.FileNames
            Dim err As String = CesControl.CaseSaveAs(file, rtId, tv.CurrentNode.Text, nextWfts)
            If err <> "" Then errs &= vbCrLf & IO.Path.GetFileName(file) & ": " & err
        Next
        RefreshGrid("", "")
        EchoMsg(IIf(errs = "", LoadResString("R61815", "导入完成"), LoadResString("R61304", "导入失败") & errs))
    End Sub

    ''' <summary>打印数据清单: the list as it shows (its visible columns, a row a record) goes into a workbook the add-in prints.</summary>
    Private Sub tPopPrint_Click(sender As Object, e As EventArgs) Handles tPopPrint.Click
        If m_oState.BEmpty Then Exit Sub
        Dim cols As List(Of DataGridViewColumn) = grd.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible AndAlso c.Width > 0 AndAlso Not TypeOf c Is DataGridViewCheckBoxColumn).ToList
        Dim a(grd.RowCount, cols.Count - 1) As String
        For c As Integer = 0 To cols.Count - 1
            a(0, c) = cols(c).HeaderText
            For r As Integer = 0 To grd.RowCount - 1
                a(r + 1, c) = CStr(grd.Rows(r).Cells(cols(c).Index).FormattedValue)
            Next
        Next
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), m_sName & ".xlsx")
        CesControl.PopExportExl(file, New List(Of String) From {"Sheet1"}, New ArrayList From {a})
        CesControl.PrintBook(file)
    End Sub

    ''' <summary>The valid notice at hand (its Id, a draft's RcId, in column 5 as DeleteNotice reads it) expires now.</summary>
    Private Sub mExpired_Click(sender As Object, e As EventArgs) Handles mExpired.Click, mPopExpired.Click, tbExpired.Click
        If m_oState.BEmpty OrElse grd.CurrentRowIndex < 0 Then Exit Sub
        Dim isTmp As Boolean = m_oState.RealType = CESEnum_DataTvType.Tmp OrElse m_oState.RealType = CESEnum_DataTvType.TmpNotice OrElse
            m_oState.RealType = CESEnum_DataTvType.TmpValidNotice OrElse m_oState.RealType = CESEnum_DataTvType.TmpExpiredNotice
        Dim repo As New ESNoticeRepo
        repo.Connect(g_newConnState, "", "")
        If Not repo.Expire(grd.Text(grd.CurrentRowIndex, 5), IIf(isTmp, 1, 0)) Then
            EchoError(repo.ErrNumber, repo.ErrDescription, "uo_Data.Expired", True, 0)
            Exit Sub
        End If
        RefreshGrid("", "")
    End Sub

    ''' <summary>The recently opened records as large icons (图标) or a list (列表).</summary>
    Private Sub tbImg_Click(sender As Object, e As EventArgs) Handles tbImg.Click, tbList.Click
        lvRecOpen.View = IIf(sender Is tbImg, View.LargeIcon, View.List)
    End Sub

    ''' <summary>Leaving the search box shows its text from the start again (typing right-aligns a long text).</summary>
    Private Sub txtFilter_LostFocus(sender As Object, e As EventArgs) Handles txtFilter.LostFocus
        If m_bOnSetFilterTextAlign OrElse txtFilter.TextBoxTextAlign = HorizontalAlignment.Left Then Exit Sub
        m_bOnSetFilterTextAlign = True
        txtFilter.TextBoxTextAlign = HorizontalAlignment.Left
        m_bOnSetFilterTextAlign = False
    End Sub
#End Region
End Class
End Namespace
