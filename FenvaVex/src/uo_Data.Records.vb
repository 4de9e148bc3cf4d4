' Loads one page of rows for the control's grid from one of three sources: a table-based report, a
' table set bound to a Word template, or a stored query. It hands the rows to ShowGrid_new along
' with comma lists of 1-based column numbers that mark picture, link, code-value link and
' multi-file columns. Each path first settles the tab set or query definition, sets up detail tabs
' through PrepareDetTbs or PrepareDetTbsQry, fetches the page, and then matches recordset field
' names against column lists to build those numbers. The query and Word-template repositories are
' created on first use and kept in fields for later calls. Failures are raised with Err.Raise and
' reported through EchoError inside each display method.
Option Strict Off
Option Explicit On

Imports ESBasic
Imports TCore.PublicFun
Imports ESCore
Imports ESMobile.Data
Imports CLDBCommon
Imports ESSignPad

Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.GC

Namespace FenvaVex
Partial Public Class uo_Data
    Inherits Uo_BaseControl
    
    ''' <summary>
    ''' Created and connected on the first GetQry_ call, then reused for later query definitions;
    ''' ShowQryData fetches its rows through a separate ESQryRepo instance.
    ''' </summary>
    Private m_oQryRepo As ESQryRepo 
    ''' <summary>
    ''' Read only in ShowTmpData's Finally block: while it is Nothing, the local recordset is
    ''' disposed there.
    ''' </summary>
    Private m_oRs As IESRecordset

    ''' <summary>
    ''' Reset to an empty string each time ShowQryData runs.
    ''' </summary>
    Private m_sQryPicLinkNos As String
    '定义模板排版用到的全局变量
    Private m_oESTmpWord As ESTmpWord
    ''' <summary>
    ''' Created and connected on the first GetTmpWord_ call and reused afterwards.
    ''' </summary>
    Private m_oESTmpWordRepo As ESTmpWordRepo

#Region "显示表数据"
    ''' <summary>
    ''' Shows one page of a table-based report; the tab set for rtId supplies the main table at
    ''' index 0 and any detail tables after it.
    ''' </summary>
    Private Sub ShowTmpData(ByVal rtId As String, ByVal pageIndex As Integer, ByVal pageSize As Integer,
                            ByVal sortName As String, ByVal sortMode As SortOrder)
        Dim iRecordAffected As Integer
        Dim oRs As IESRecordset = Nothing
        Dim oESTab As ESRtTable
        Dim sFilter As String = ""
        Dim sErrors As String = String.Empty
        Dim sColumnsForShow As String = String.Empty

        Try
            m_oTabsNew = CesControl.GetTabs_new_(rtId, 0)
            iRecordAffected = m_oTabsNew.Count()

            ' With no tables the grid is still shown, empty, and Exit Try jumps to Finally while
            ' oRs is still Nothing.
            If iRecordAffected = 0 Then
                ShowGrid_new(m_oGridHeader, m_oState, 0, UoData, Nothing, "", sortName, sortMode, "", pageIndex, "", "", Nothing, "", Nothing, "")
                Exit Try
            End If
            ''筛选条件 字段换行处理
            sFilter = m_oTabsNew.ReplaceFilterFlds(m_oState.DataFilter, False)

            ' The detail tabs built next read their rows at once (UoData_PageIndexChangedWithOrderByOnTabPage): their picture and file columns first.
            GetPicLinkColsInTables()
            ' The count minus one is the number of detail tables, because index 0 is the main
            ' table.
            PrepareDetTbs(iRecordAffected - 1)

            oESTab = m_oTabsNew(0)
            sColumnsForShow = userDisplayCols.GetShowField("report")
            Dim recordAffected As Integer = 0
            Dim oESGetData As New cGetData
            oESGetData.Connect(g_newConnState, "", "")
            ' The page is fetched for the main table only, narrowed by the state filter, the
            ' rewritten data filter and GetFilter().
            oRs = oESGetData.GetData(oESTab.RtId, m_oTabsNew, oESTab.Name, recordAffected, sErrors, g_oUserOpt, pageSize, pageIndex, g_newConnState.loginInfo.userId, m_oState.Filter, sFilter, sColumnsForShow, GetFilter(), sortName, sortMode, GetFilterFlds(oESTab.RtId), "")
            ' A Nothing recordset means the fetch failed; Err.Raise turns the fetcher's error into
            ' an exception that the Catch below handles.
            If oRs Is Nothing Then
                Err.Raise(oESGetData.ErrNumber, , oESGetData.ErrDescription)
            End If

            '保存表名称
            m_sName = IIf(oESTab.Alias = "", oESTab.Name, oESTab.Alias)
            Dim dtFormat = GetFieldsDataFormat(oESTab)

            Dim sLinkNos As String = ""
            Dim sPicNos As String = ""
            Dim sMultiFileNos As String = ""
            Dim sFileNos As String = ""
            Dim sCodeValLinkNos As String = ""
            Dim sFileLinkFields As String = ""
            Dim sCurCol As String

            ' Field positions are scanned only when at least one column list is non-empty. Numbers
            ' are 1-based, so with fields Name, Photo, Doc and m_sPicCols = "Photo", sPicNos
            ' becomes "2".
            If m_sPicCols <> "" Or m_sLinkCols <> "" Or m_sFldLinkCols <> "" Or m_sMultiFileCols <> "" Then
                For i As Integer = 0 To oRs.fieldCount - 1
                    sCurCol = oRs.fieldName(i)
                    If ItemExists(sCurCol, m_sPicCols, ",") Then
                        AppItemToList(i + 1, sPicNos, ",", False)
                    End If
                    If ItemExists(sCurCol, m_sLinkCols, ",") Then
                        AppItemToList(i + 1, sLinkNos, ",", False)
                    End If
                    If ItemExists(sCurCol, m_sFldLinkCols, ",") Then
                        AppItemToList(i + 1, sCodeValLinkNos, ",", False)
                        ' Each code-value link column is also recorded as a name:number pair
                        ' beside its plain number.
                        AppItemToList(sCurCol & ":" & (i + 1), sFileLinkFields, ",", False)
                    End If
                    If ItemExists(sCurCol, m_sMultiFileCols, ",") Then
                        AppItemToList(i + 1, sMultiFileNos, ",", False)
                    End If
                Next
                If sCodeValLinkNos <> "" Then
                    ' Packed as 1|numbers|name:number pairs; for example, a Code field at index 3
                    ' gives "1|4|Code:4". It stays empty when no such column exists.
                    sCodeValLinkNos = "1|" & sCodeValLinkNos & "|" & sFileLinkFields
                End If
            End If

            MakeLinkNos(oRs, sLinkNos, False)
            ' The preview selector is offered only when there is at least one picture or link
            ' column.
            Me.UoData.ShowPreviewSelect = Not (sPicNos = "" And sLinkNos = "")
            '显示数据
            ShowGrid_new(m_oGridHeader, m_oState, recordAffected, UoData, oRs, sErrors, sortName, sortMode, m_sName, pageIndex, sPicNos, sLinkNos, m_arrLinkNos, sCodeValLinkNos, dtFormat, sMultiFileNos)

            SetRtFldColumnWidth(sErrors)

            InitLinkPic(oRs, m_oState.HCols, sortName, sortMode)

            If GetFilter() <> "" Then
                ' Matches in the main grid are highlighted only while a filter value is active.
                SetHighlight(UoData.MainGrid, GetHighlightKeys(m_oTabsNew(0).Name), GetFilter())
            End If

        Catch ex As Exception
            ' Err still holds the number and description of the caught exception here, including
            ' those raised with Err.Raise above.
            EchoError(Err.Number, Err.Description, Parent.Text, True, 0)
        Finally
            ' The empty Using block disposes oRs on leaving; if oRs is Nothing, as on the early
            ' exit, Using skips Dispose.
            If m_oRs Is Nothing Then
                Using (oRs)
                End Using

            End If
        End Try

    End Sub
#End Region

    ''显示word模板
    Private Sub ShowWordData(ByVal rtId As String, ByVal pageIndex As Integer, _
                             ByVal pageSize As Integer, _
                            ByVal sortName As String, _
                            ByVal sortMode As SortOrder)
        Dim iRecordAffected As Integer
        Dim oRs As IESRecordset
        Dim oESTab As ESRtTable
        Dim sFilter As String = ""
        Dim sErrors As String = String.Empty

        Dim sColumnsForShow As String = String.Empty

        Try
            ' The Word template must load first; a missing template raises an error and nothing is
            ' fetched.
            GetTmpWord_(rtId)
            m_oTabsNew = Nothing
            ' Unlike ShowTmpData, the tables come from the Word template's table set for the
            ' logged-in user.
            If Not g_oEMnew.GetBenchTmpTable_Word(m_oTabsNew, rtId, g_newConnState.loginInfo.userId) Then
                Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
            End If

            iRecordAffected = m_oTabsNew.Count()

            If iRecordAffected = 0 Then
                ShowGrid_new(m_oGridHeader, m_oState, 0, UoData, Nothing, "", sortName, sortMode, "", pageIndex, "", "", Nothing, "", Nothing, "")
                Exit Try
            End If
            ''筛选条件 字段换行处理
            sFilter = m_oTabsNew.ReplaceFilterFlds(m_oState.DataFilter, False)

            PrepareDetTbs(iRecordAffected - 1)

            oESTab = m_oTabsNew(0)
            sColumnsForShow = userDisplayCols.GetShowField("report")
            Dim recordAffected As Integer = 0
            Dim oESGetData As New cGetData
            oESGetData.Connect(g_newConnState, "", "")
            ' Same page fetch as in ShowTmpData, against the template's main table.
            oRs = oESGetData.GetData(oESTab.RtId, m_oTabsNew, oESTab.Name, recordAffected, sErrors, g_oUserOpt, pageSize, pageIndex, g_newConnState.loginInfo.userId, m_oState.Filter, sFilter, sColumnsForShow, GetFilter(), sortName, sortMode, GetFilterFlds(oESTab.RtId), "")
            If oRs Is Nothing Then
                Err.Raise(oESGetData.ErrNumber, , oESGetData.ErrDescription)
            End If

            '保存表名称
            m_sName = IIf(oESTab.Alias = "", oESTab.Name, oESTab.Alias)

            ' On this path the picture and link column lists are refreshed after the detail tabs
            ' are set up, just before the scan below.
            GetPicLinkColsInTables()
            Dim sLinkNos As String = ""
            Dim sPicNos As String = ""
            Dim sMultiFileNos As String = ""
            Dim sCodeValLinkNos As String = ""
            Dim sFileLinkFields As String = ""

            ' The branch is empty on purpose: positions are scanned only when some column list is
            ' non-empty, giving the same 1-based numbers as in ShowTmpData.
            If m_sPicCols = "" And m_sLinkCols = "" And m_sFldLinkCols = "" And m_sMultiFileCols = "" Then

            Else
                For i As Integer = 0 To oRs.fieldCount - 1
                    If ItemExists(oRs.fieldName(i), m_sPicCols, ",") Then
                        AppItemToList(i + 1, sPicNos, ",", False)
                    End If
                    If ItemExists(oRs.fieldName(i), m_sLinkCols, ",") Then
                        AppItemToList(i + 1, sLinkNos, ",", False)
                    End If
                    If ItemExists(oRs.fieldName(i), m_sFldLinkCols, ",") Then
                        AppItemToList(i + 1, sCodeValLinkNos, ",", False)
                        AppItemToList(oRs.fieldName(i) & ":" & (i + 1), sFileLinkFields, ",", False)
                    End If
                    If ItemExists(oRs.fieldName(i), m_sMultiFileCols, ",") Then
                        AppItemToList(i + 1, sMultiFileNos, ",", False)
                    End If
                Next
                If sCodeValLinkNos <> "" Then
                    sCodeValLinkNos = "1|" & sCodeValLinkNos & "|" & sFileLinkFields
                End If
            End If

            MakeLinkNos(oRs, sLinkNos, False)

            Me.UoData.ShowPreviewSelect = Not (sPicNos = "" And sLinkNos = "")
            '显示数据
            ShowGrid_new(m_oGridHeader, m_oState, recordAffected, UoData, oRs, sErrors, sortName, sortMode, m_sName, pageIndex, sPicNos, sLinkNos, m_arrLinkNos, sCodeValLinkNos, Nothing, sMultiFileNos)

            SetRtFldColumnWidth(sErrors)

            InitLinkPic(oRs, m_oState.HCols, sortName, sortMode)

            If GetFilter() <> "" Then
                SetHighlight(UoData.MainGrid, GetHighlightKeys(m_oTabsNew(0).Name), GetFilter())
            End If

        Catch ex As Exception
            ' Errors from GetTmpWord_ and the template table lookup end up here as well.
            EchoError(Err.Number, Err.Description, Parent.Text, True, 0)
        End Try

    End Sub


    ''获取word模板
    Private Sub GetTmpWord_(ByVal rtId As String)
        ' The repository is built and connected only once per control; later calls reuse it.
        If m_oESTmpWordRepo Is Nothing Then
            m_oESTmpWordRepo = New ESTmpWordRepo()
            m_oESTmpWordRepo.Connect(g_newConnState, "", "")
        End If
        ' Looks up the template using rtId as an RtId key; a Nothing result becomes the
        ' repository's error, raised into the caller's Catch.
        m_oESTmpWord = m_oESTmpWordRepo.GetOne(rtId, CESEnum_KeyName.RtId, True, "", False, True)
        If m_oESTmpWord Is Nothing Then
            Err.Raise(m_oESTmpWordRepo.ErrNumber, , m_oESTmpWordRepo.ErrDescription)
        End If
    End Sub


#Region "显示查询数据"
    ''' <summary>
    ''' Shows one page of a stored query identified by stdId, using On Error GoTo instead of Try.
    ''' </summary>
    Private Sub ShowQryData(ByVal stdId As Integer, ByVal pageIndex As Integer, ByVal pageSize As Integer,
                            ByVal sortName As String, ByVal sortMode As SortOrder)
        Dim iRecordAffected As Integer
        Dim sColNames As String = String.Empty

        Dim dtFormat As Dictionary(Of String, String)

        On Error GoTo ErrHandler

        ' Passing zero clears any table-based detail tabs first. PrepareDetTbsQry then sets the
        ' query's own sub-tab count, so it must run after GetQry_ has loaded m_oQry.
        PrepareDetTbs(0)
        '获取查询的定义
        GetQry_(stdId)
        PrepareDetTbsQry()
        ''统计图展点数据后生成的新查询，包含打点的人员编号，需要根据这个查询获取对应的基本信息和明细的信息
        m_sQryPicLinkNos = ""

        iRecordAffected = 0
        Dim oESGetData As New ESQryRepo

        oESGetData.Connect(g_newConnState, "", "")
        ' Success is judged by ErrNumber being zero, not by the recordset being Nothing.
        Dim oRs As IESRecordset = oESGetData.GetData(m_oQry, iRecordAffected, sColNames, pageSize, pageIndex, m_oState.DataFilter, m_oState.Filter, False, sortName, sortMode, GetFilter(), 0, 0, GetFilterFlds(CStr(m_oQry.Id)))
        If oESGetData.ErrNumber <> 0 Then
            Err.Raise(oESGetData.ErrNumber, , oESGetData.ErrDescription)
        End If

        '保存表名称
        m_sName = m_oQry.Name

        Dim picFields As String = ""
        ' Picture fields are matched to recordset columns by FldName, while file, link and
        ' multi-file fields use the alias when one is set.
        For i As Integer = 0 To m_oQry.FldCount - 1
            If m_oQry.Fld(i).BaseType = CESEnum_BaseType.B_ESInfo3_Picture Then
                PubFunc.AppItemToList(m_oQry.Fld(i).FldName, picFields, ",", False)
            End If
        Next
        Dim sPicNos_Qy As String = ""
        If Not String.IsNullOrEmpty(picFields) Then
            For i As Integer = 0 To oRs.fieldCount - 1
                If PubFunc.ItemExists(oRs.fieldName(i), picFields, ",") Then
                    PubFunc.AppItemToList(i + 1, sPicNos_Qy, ",", False)
                End If
            Next
        End If
        ' On this path only picture columns enable the preview selector.
        Me.UoData.ShowPreviewSelect = Not String.IsNullOrEmpty(sPicNos_Qy)


        Dim fileFields As String = ""
        For i As Integer = 0 To m_oQry.FldCount - 1
            If m_oQry.Fld(i).BaseType = CESEnum_BaseType.B_ESInfo3_File Then
                If String.IsNullOrEmpty(m_oQry.Fld(i).Alias) Then
                    PubFunc.AppItemToList(m_oQry.Fld(i).FldName, fileFields, ",", False)
                Else
                    PubFunc.AppItemToList(m_oQry.Fld(i).Alias, fileFields, ",", False)
                End If
            End If
        Next

        Dim fileNos As String = ""
        If Not String.IsNullOrEmpty(fileFields) Then
            For i As Integer = 0 To oRs.fieldCount - 1
                If PubFunc.ItemExists(oRs.fieldName(i), fileFields, ",") Then
                    PubFunc.AppItemToList(i + 1, fileNos, ",", False)
                End If
            Next
        End If

        MakeLinkNos(oRs, fileNos, False)
        MakePicNos(oRs, sPicNos_Qy)
        ' This local shadows the class member of the same name, so the member used by the table
        ' paths is left untouched; the same holds for m_sMultiFileCols below.
        Dim m_sFldLinkCols = ""
        Dim sCodeValLink As String = ""
        Dim sFileLinkField As String = ""
        Dim oESQF As cESQryFld
        For i = 0 To m_oQry.FldCount - 1
            oESQF = m_oQry.Fld(i)
            ' Link columns are fields with any link type, excluding file and picture fields, which
            ' are handled above.
            If (oESQF.LinkType <> Enum_LinkType.ELT_None AndAlso oESQF.BaseType <> CESEnum_BaseType.B_ESInfo3_File AndAlso oESQF.BaseType <> CESEnum_BaseType.B_ESInfo3_Picture) Then
                AppItemToList(IIf(String.IsNullOrEmpty(oESQF.Alias), oESQF.FldName, oESQF.Alias), m_sFldLinkCols, ",", False)
            End If
        Next
        If Not String.IsNullOrEmpty(m_sFldLinkCols) Then
            For I As Integer = 0 To oRs.fieldCount - 1
                If ItemExists(oRs.fieldName(I), m_sFldLinkCols, ",") Then
                    AppItemToList(I + 1, sCodeValLink, ",", False)
                    AppItemToList(String.Format("{0}:{1}", oRs.fieldName(I), I + 1), sFileLinkField, ",", False)
                End If
            Next
            ' Built whenever any link field exists; if none of those fields appears in the
            ' recordset, the result is "1||".
            sCodeValLink = String.Format("1|{0}|{1}", sCodeValLink, sFileLinkField)
        End If

        Dim m_sMultiFileCols = ""
        Dim sMultiFileNos As String = ""
        For i = 0 To m_oQry.FldCount - 1
            If m_oQry.Fld(i).SpecialBaseType = CESEnum_SpecialBaseType.MultiFile Then
                If String.IsNullOrEmpty(m_oQry.Fld(i).Alias) Then
                    AppItemToList(m_oQry.Fld(i).FldName, m_sMultiFileCols, ",", False)
                Else
                    AppItemToList(m_oQry.Fld(i).Alias, m_sMultiFileCols, ",", False)
                End If
            End If
        Next
        If Not String.IsNullOrEmpty(m_sMultiFileCols) Then
            For I As Integer = 0 To oRs.fieldCount - 1
                If ItemExists(oRs.fieldName(I), m_sMultiFileCols, ",") Then
                    AppItemToList(I + 1, sMultiFileNos, ",", False)
                End If
            Next
        End If

        ' Hidden fields are appended by FldName to sColNames, the list GetData returned, which
        ' ShowGrid_new receives in the position the table paths fill with sErrors.
        For I As Integer = 0 To m_oQry.Flds.Count - 1
            If m_oQry.Fld(I).Hidden Then
                AppItemToList(m_oQry.Fld(I).FldName, sColNames, ",", False)
            End If
        Next

        dtFormat = GetQryDataFormat(m_oQry.Flds)
        '显示数据
        ShowGrid_new(m_oGridHeader, m_oState, iRecordAffected, UoData, oRs, sColNames, sortName, sortMode, m_sName, pageIndex, sPicNos_Qy, fileNos, m_arrLinkNos, sCodeValLink, dtFormat, sMultiFileNos)

        If GetFilter() <> "" Then
            SetHighlight(UoData.MainGrid, GetHighlightKeys(m_oQry.Ds.DtName), GetFilter())
        End If

        SetQryColumnWidth()

' Both the normal end and the error path finish here, dropping the recordset reference.
ExitHandler:
        oRs = Nothing
        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Err.Source, True, 0)
        ' Resume clears the error state before jumping to the cleanup label.
        Resume ExitHandler
    End Sub
#End Region

    ''获取查询定义
    Private Sub GetQry_(ByVal stdId As Integer)
        If m_oQryRepo Is Nothing Then
            m_oQryRepo = New ESQryRepo()
            m_oQryRepo.Connect(g_newConnState, "", "")
        End If

        m_oQry = m_oQryRepo.GetOne(stdId, True, g_newConnState.loginInfo.userId, False)
        If m_oQry Is Nothing Then
            Err.Raise(m_oQryRepo.ErrNumber, , m_oQryRepo.ErrDescription)
        End If
    End Sub

    ''' <summary>
    ''' num is the number of detail tables; DetailNum is set even for zero, so earlier detail tabs
    ''' are cleared before the early return.
    ''' </summary>
    Private Sub PrepareDetTbs(ByVal num As Integer)

        UoData.DetailNum = num

        If num = 0 Then
            Exit Sub
        End If
        m_bIsDetailLoad = True
        ' The stored main-grid height is applied to the detail area only when the lookup's result
        ' tests true.
        If g_oGridLayout.GetMainHeight(m_oState.RtId) Then
            UoData.SetUoDetaiDataSize(g_oGridLayout.GetMainHeight(m_oState.RtId))
        End If
        ''取明细表名称，如果有显示名称要用显示名称=
        Dim sErr As String = ""

        For i As Integer = 0 To num - 1
            ' Detail table i sits at index i + 1, after the main table. For example, with three
            ' tables, captions come from indices 1 and 2, preferring the alias over the name.
            UoData.DetailCaption(i) = IIf(m_oTabsNew(i + 1).Alias = "", m_oTabsNew(i + 1).Name, m_oTabsNew(i + 1).Alias)
        Next

    End Sub

    ''' <summary>
    ''' Query counterpart of PrepareDetTbs: the sub-tab count and names come from m_oQry, which must
    ''' already be loaded.
    ''' </summary>
    Private Sub PrepareDetTbsQry()
        Dim n As Integer
        n = m_oQry.SubTabCount
        UoData.DetailNum = n

        If n = 0 Then
            Exit Sub
        End If

        m_bIsDetailLoad = True
        If g_oGridLayout.GetMainHeight(m_oState.RtId) Then
            UoData.SetUoDetaiDataSize(g_oGridLayout.GetMainHeight(m_oState.RtId))
        End If

        For i As Integer = 0 To n - 1
            UoData.DetailCaption(i) = m_oQry.GetSubTab(i).DtName
        Next

    End Sub

    ''' <summary>
    ''' For views only exportT is set, from the query, leaving the caller's printT as passed; other
    ''' types take both flags from the tab set.
    ''' </summary>
    Private Sub CanExportRep(ByRef printT As Boolean, ByRef exportT As Boolean)
        If m_oState.RealType = CESEnum_DataTvType.View Then
            exportT = m_oQry.bExport
        Else
            printT = m_oTabsNew.bPrint
            exportT = m_oTabsNew.bExport

        End If
    End Sub

End Class
End Namespace
