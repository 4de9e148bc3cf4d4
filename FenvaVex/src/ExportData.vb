Imports Ocx11
Imports System.Runtime.InteropServices
Imports System.IO
Imports CLDBCommon

Namespace FenvaVex
''' <summary>
''' Every member is Shared, so the class is used without creating an instance.
''' </summary>
Public Class ExportData

    ''' <summary>
    ''' 导出到txt
    ''' </summary>
    ''' <param name="multiFile">多表时是否分表导出</param>
    ''' <param name="tabName">当前tab的名称，作为沿用的文件名称。</param>
    ''' <param name="grd">导出的列表</param>
    ''' <param name="realType">列表的导出类型：View,Tmp,Records,Todo,Done等</param>
    ''' <param name="hiddenCols">隐藏列</param>
    ''' <param name="wftId">工作流id</param>
    ''' <param name="state">工作流状态</param>
    ''' <param name="state1">工作流状态1</param>
    ''' <param name="tabs">数据源表，包括主从表，service查询时的表</param>
    ''' <param name="rcId">__rcId__列的索引</param>
    ''' <param name="wiId">wiId列的索引</param>
    ''' <param name="canExport">__canExport列的索引</param>
    ''' <param name="exportT">忽略__canExport进行导出，不满足权限条件的数据进行导出,主要是为了提高导出的效率</param>
    ''' <remarks>目前暂时支持主表+子表的形式的数据列表导出</remarks>
    Friend Shared Sub ExportToTxt(ByVal multiFile As Boolean, ByVal tabName As String, ByVal grd As MyGrid, ByVal realType As CESEnum_DataTvType, ByVal hiddenCols As String, ByVal wftId As Int32, ByVal state As CESEnum_wiState, ByVal state1 As CESEnum_wiState1, _
                                 ByVal tabs As ESRtTables, ByVal rcId As Integer, ByVal wiId As Integer, ByVal canExport As Integer, ByVal exportT As Boolean)
        ' A failing statement, including the Err.Raise calls below, stops the export and is
        ' reported once through EchoError.
        On Error GoTo ErrLine
        ' The text export writes the tab name, a dash separator, a header line and one
        ' tab-terminated line per qualifying row. It then adds one section per detail table,
        ' either to the same writer or, when multiFile is True, to a separate file per table.
        Dim i As Int32, cnt As Int32, tmstr As String, l As Integer, col As Integer, pos As Integer
        Dim fileName As String, fileExt As String, ftitle As String, fileTitle As String
        Dim tempParentPath As String

        Dim tabStr As String
        Dim ff As StreamWriter

        Dim needs As Boolean
        Dim row As Integer
        Dim bIsExport As Boolean
        Dim t_select As Integer
        Dim rcIds As String
        Dim wiIds As String
        Dim cols As String
        Dim bDetail As Boolean
        Dim j As Integer
        Dim k As Integer
        Dim tmsg As String
        Dim tmm As String
        Dim wiIdArr() As String
        Dim rs As IESRecordset
        Dim cSvc As cGetData
        Dim i_total As Integer
        Dim n As String
        Dim tabIndex As Integer

        ' Only the presence of a checked row matters here, so the loop stops at the first one;
        ' t_select is reset later and recounted during the export.
        If grd.ChkMultiSelect Then
            t_select = 0
            For i = 0 To grd.RowCount() - 1
                If grd.Checked(i) Then
                    t_select = t_select + 1
                    Exit For
                End If
            Next
            If t_select = 0 Then
                tmsg = ResourceControl.LoadResString("R27653")
                EchoMsg(ErrorControl.GetErrMsg(tmsg, ResourceControl.LoadResString("R27654")))
                Exit Sub
            End If
        End If

        tempParentPath = SettingXmlHelper.GetDftPath(CESEnum_pathType.ExportData)
        ' The dialog starts in the last export folder, and an empty name ends the export before
        ' any file is opened.
        fileName = SelectFileDlg("txt", False, tempParentPath)
        If fileName = "" Then
            Exit Sub
        End If
        tempParentPath = ""
        ' The folder part, with its trailing backslash, is saved as the next default and reused to
        ' build the detail file paths; when no backslash is found past the first character,
        ' tempParentPath stays empty.
        pos = InStrRev(fileName, "\")
        If pos > 1 Then
            tempParentPath = Left(fileName, pos)
            SettingXmlHelper.SetDftPath(CESEnum_pathType.ExportData, tempParentPath)
        End If
        ' When the name has no backslash, pos is 0 and Mid from position 1 yields the whole name.
        pos = InStrRev(fileName, "\")
        If pos >= 0 And pos < Len(fileName) Then
            fileTitle = Mid(fileName, pos + 1)
        Else
            fileTitle = fileName
        End If
        ' The last dot splits title and extension, e.g. report.v2.txt gives ftitle report.v2 and
        ' fileExt .txt; without a dot, .txt is appended both to the extension and to the path that
        ' is written.
        pos = InStrRev(fileTitle, ".")
        If (pos > 0) Then
            ftitle = Left(fileTitle, pos - 1)
            fileExt = Mid(fileTitle, pos)
        Else
            ftitle = fileTitle
            fileExt = ".txt"
            fileName = fileName & ".txt"
        End If

        ' The writer is opened in overwrite mode, so an existing file's content is replaced by
        ' the export.
        ff = New StreamWriter(fileName, False)

        tabStr = tabName
        ff.WriteLine(tabStr)
        ff.WriteLine("---------------------------------------------")
        cnt = grd.ColumnCount()
        tabStr = ""
        ' With multi-select on, the loop runs from 2 to ColumnCount and reads grid index col - 1,
        ' so grid indices 1 to ColumnCount - 1 are visited; without it, the indices are 1 to
        ' ColumnCount. The data lines use the same mapping, so headers and values stay aligned.
        For col = 1 + IIf(grd.ChkMultiSelect, 1, 0) To cnt
            ' Hidden columns are matched as whole comma-delimited items: with hiddenCols 3,7 the
            ' search text is ,3,7, so index 3 is skipped while index 13 is not.
            If InStr(1, (("," & hiddenCols) & ","), ("," & (col - IIf(grd.ChkMultiSelect, 1, 0))) & ",") <= 0 Then
                tabStr = tabStr & grd.HeaderText(col - IIf(grd.ChkMultiSelect, 1, 0))
                tabStr = tabStr & vbTab
            End If
        Next
        ff.WriteLine(tabStr)
        tmm = ""
        ' Names of File-type fields from the first table are gathered in tmm, and grid cells whose
        ' header equals one of these names are trimmed when written.
        If Not tabs Is Nothing AndAlso tabs.Count > 0 Then
            With tabs.Item(0) '具体是哪个table关系不大，只要获取文件字段是哪些
                For j = 0 To .Fields.Count - 1
                    If .Fields.Item(j).BaseType = CESEnum_BaseType.File Then
                        AppItemToList(.Fields.Item(j).Name, tmm, ",", False)
                    End If
                Next
            End With
        End If
        cols = String.Empty
        wiIds = String.Empty
        bDetail = (realType = CESEnum_DataTvType.TmpRW Or realType = CESEnum_DataTvType.TmpRWC Or realType = CESEnum_DataTvType.TmpRO Or realType = CESEnum_DataTvType.Todo Or _
                          realType = CESEnum_DataTvType.Done) AndAlso tabs.Count > 1
        i_total = grd.RowCount
        bIsExport = exportT
        t_select = 0
        For row = 0 To i_total - 1
            needs = bIsExport
            If bIsExport Then
                If realType <> CESEnum_DataTvType.View And realType <> CESEnum_DataTvType.Done And realType <> CESEnum_DataTvType.Todo Then
                    needs = grd.Text(row, canExport)
                End If
            End If
            If needs Then
                ' And binds tighter than Or, so in multi-select mode only checked rows pass, and
                ' otherwise every qualifying row does.
                If grd.ChkMultiSelect And grd.Checked(row) Or Not (grd.ChkMultiSelect) Then
                    t_select = t_select + 1
                    rcIds = grd.Text(row, rcId)
                    If bDetail = True Then
                        AppItemToList(rcIds, cols, ",", False)
                        If realType = CESEnum_DataTvType.Done Or realType = CESEnum_DataTvType.Todo Then
                            AppItemToList(grd.Text(row, wiId), wiIds, ",", False)
                        End If
                    End If
                    tabStr = ""
                    For col = 1 + IIf(grd.ChkMultiSelect, 1, 0) To cnt
                        If InStr(1, (("," & hiddenCols) & ","), ("," & (col - IIf(grd.ChkMultiSelect, 1, 0))) & ",") <= 0 Then
                            tmstr = grd.Text(row, col - IIf(grd.ChkMultiSelect, 1, 0))
                            ' Cells under a File-type header lose the text " 0:00:00", e.g. "abc
                            ' 0:00:00" becomes "abc".
                            If InStr(1, (("," & tmm) & ","), (("," & grd.HeaderText(col - IIf(grd.ChkMultiSelect, 1, 0))) & ",")) > 0 Then
                                tmstr = grd.Text(row, col - IIf(grd.ChkMultiSelect, 1, 0)).Replace(" 0:00:00", "")
                            End If
                            tabStr = tabStr & tmstr & vbTab
                        End If
                    Next

                    If tabStr <> "" Then
                        ff.WriteLine(tabStr)
                    End If
                End If
            End If
        Next
        ff.WriteLine()
        ' With one output file and detail sections still to come, the writer stays open so those
        ' sections are appended below the master rows; in every other case the master file is
        ' complete here.
        If multiFile Or t_select = 0 Or Not bDetail Then
            ff.Close()
        End If
        '如果选择了分明细表导出
        If bDetail And t_select > 0 Then
            tabIndex = 0
            cSvc = New cGetData
            cSvc.Connect(g_newConnState)
            ' Table 0 is the master; each later table gets its own section headed by its RealName.
            For l = 1 To tabs.Count - 1
                If multiFile Then
                    ' Detail files sit in the chosen folder with a zero-based suffix, e.g.
                    ' orders.txt gives orders_0.txt for the first detail table and orders_1.txt
                    ' for the next.
                    ff = New StreamWriter(tempParentPath & ftitle & "_" & (l - 1) & fileExt, False)
                End If
                ff.WriteLine(tabs.Item(l).RealName)
                ff.WriteLine("---------------------------------------------")
                tmm = ""
                ' tmm is reused as the list of system columns, which is passed to GetData and left
                ' out of the written lines.
                tmm = "_rcId,_rn,_cn"
                If String.IsNullOrEmpty(wiIds) Then
                    ' Without work-item ids, a single query covers all collected rcIds; a Nothing
                    ' result raises the service error, which jumps to ErrLine.
                    rs = cSvc.GetData(tabs.Item(l), tabIndex, tmm, cols, wiIds, 0, 0, "", 0)
                    If rs Is Nothing Then
                        Err.Raise(cSvc.ErrNumber, , cSvc.ErrDescription)
                    End If
                    i_total = rs.rowCount()
                    ' The loop runs to rowCount inclusive. Pass 0 writes the field names without
                    ' moving, and passes 1 to rowCount each write the current record and then
                    ' advance, so 3 records give 4 lines.
                    For row = 0 To rs.rowCount()
                        tabStr = ""
                        For col = 0 To rs.fieldCount - 1
                            n = rs.fieldName(col)
                            If InStr(1, (("," & tmm) & ","), (("," & n) & ",")) <= 0 Then
                                If row = 0 Then
                                    tmstr = n
                                Else
                                    tmstr = rs.fields(col, "")
                                End If
                                tabStr = tabStr & tmstr & vbTab
                            End If
                        Next
                        ff.WriteLine(tabStr)
                        If row > 0 Then
                            rs.MoveNext()
                        End If
                    Next
                Else
                    ' With work-item ids, one query runs per id, and the results are written one
                    ' after another under a single header.
                    wiIdArr = wiIds.Split(",")
                    For k = 0 To wiIdArr.Length - 1
                        rs = cSvc.GetData(tabs.Item(l), tabIndex, tmm, cols, wiIdArr(k), 0, 0, "", 0)
                        If rs Is Nothing Then
                            Err.Raise(cSvc.ErrNumber, , cSvc.ErrDescription)
                        End If

                        ' The first result is always written, even when empty, so that the header
                        ' appears; later empty results are skipped.
                        If k = 0 OrElse rs.rowCount() <> 0 Then
                            ' For k = 0 the bound rowCount leaves room for the header at pass 0;
                            ' for later ids the bound rowCount - 1 writes data only. For example,
                            ' results of 2 and 3 rows give 1 + 2 + 3 = 6 lines.
                            For row = 0 To rs.rowCount() - IIf(k = 0, 0, 1)
                                tabStr = ""
                                For col = 0 To rs.fieldCount - 1
                                    n = rs.fieldName(col)
                                    If InStr(1, (("," & tmm) & ","), (("," & n) & ",")) <= 0 Then
                                        If row = 0 And k = 0 Then
                                            tmstr = n
                                        Else
                                            tmstr = rs.fields(col, "")
                                        End If
                                        tabStr = tabStr & tmstr & vbTab
                                    End If
                                Next
                                ff.WriteLine(tabStr)
                                ' Only the header pass leaves the cursor in place.
                                If row > 0 Or k > 0 Then
                                    rs.MoveNext()
                                End If
                            Next
                        End If
                    Next
                End If
                ff.WriteLine()
                If multiFile Then
                    ff.Close()
                End If
            Next

        End If
        ' In single-file mode, the one writer, kept open through any detail sections, is closed
        ' here.
        If multiFile = False Then
            ff.Close()
        End If
        EchoMsg(ResourceControl.LoadResString(27649))

' Reached both after success and after ErrLine, so the writer is released on either path.
ExitLine:
        If ff IsNot Nothing Then ff.Close()
        ff = Nothing
        rs = Nothing
        Exit Sub
ErrLine:
        ' The error is reported once through EchoError, then control resumes at ExitLine for
        ' cleanup.
        EchoError(Err.Number, Err.Description, "ExportToTxt", True, 0)
        Resume ExitLine
    End Sub
    ''' <summary>
    ''' 导出到Excel
    ''' </summary>
    ''' <param name="tabName">当前tab的名称，作为沿用的文件名称。</param>
    ''' <param name="fileName"></param>
    ''' <param name="grd">导出的列表</param>
    ''' <param name="realType">列表的导出类型：View,Tmp,Records,Todo,Done等</param>
    ''' <param name="hiddenCols">隐藏列</param>
    ''' <param name="wftId">工作流id</param>
    ''' <param name="state">工作流状态</param>
    ''' <param name="state1">工作流状态1</param>
    ''' <param name="tabs">数据源表，包括主从表，service查询时的表</param>
    ''' <param name="rcId">__rcId__列的索引</param>
    ''' <param name="wiId">wiId列的索引</param>
    ''' <param name="canExport">__canExport列的索引</param>
    ''' <param name="exportT">忽略__canExport进行导出，不满足权限条件的数据进行导出,主要是为了提高导出的效率,true表示进行忽略</param>
    ''' <remarks></remarks>
    Friend Shared Sub ExportExl(ByVal tabName As String, ByVal grd As MyGrid, ByVal realType As CESEnum_DataTvType, ByVal hiddenCols As String, ByVal wftId As Int32, ByVal state As CESEnum_wiState, _
                                ByVal state1 As CESEnum_wiState1, ByVal tabs As ESRtTables, ByVal rcId As Integer, ByVal wiId As Integer, ByVal canExport As Integer, _
                                ByVal exportT As Boolean, Optional ByRef fileName As String = "")
        ' Each sheet is built as a pair of arrays: a 1-based two-dimensional array of header and
        ' cell text, and a 1-based flag array with one entry per output column. rec holds these
        ' pairs in sheet order, so sheet k in sheetName owns rec(2k) and rec(2k + 1).
        Dim dr As IESRecordset

        Dim grddata As Array
        Dim grdcol As Array
        Dim rec As ArrayList
        Dim sheetName As New List(Of String)
        rec = New ArrayList

        grddata = Nothing
        grdcol = Nothing
        Dim wiIds As String = ""
        Dim needs As Boolean
        Dim bExportRow As Boolean
        Dim row As Integer
        Dim col As Integer
        Dim colstr As String
        Dim i As Integer
        Dim j As Integer
        Dim tCols As Integer
        Dim totalRows As Integer
        Dim bIsExport As Boolean
        Dim t_select As Integer
        Dim tmstr As String
        Dim rn As String = ""
        Dim sql As String
        Dim select_rn As String = ""
        Dim idx As Integer
        Dim cSvc As cGetData
        Dim grd1 As Array
        Dim grd2 As Array
        Dim grdtmp As Array
        Dim tCollist As String
        Dim tableName As String
        Dim filePath As String

        On Error GoTo ErrLine
        ' The client row-id column is added to the hidden list by its real grid index; hiddenCols
        ' is ByVal, so the caller's string is unchanged.
        If grd.Columns("__clientsysrowid__") IsNot Nothing Then
            AppItemToList(CStr(grd.RealColumnIndex(grd.Columns("__clientsysrowid__").Index)), hiddenCols, ",", False)
        End If

        If grd.ChkMultiSelect Then
            t_select = 0
            For row = 0 To grd.RowCount() - 1
                If grd.Checked(row) Then
                    t_select = t_select + 1
                    Exit For
                End If
            Next
            If t_select = 0 Then
                EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R27653"), ResourceControl.LoadResString("R27654")))
                Exit Sub
            End If
        End If

        '增加导出文件类型自定义，Str为点击“选择文件夹”时所弹出的“浏览对话框”中默认要选择的文件夹路径
        Dim Str As String = SettingXmlHelper.GetDftPath(CESEnum_pathType.ExportData)
        filePath = SelectFileDlg("xls,xlsx", False, Str)
        If filePath = "" Then
            Exit Sub
        End If
        ' The chosen path is also handed back to the caller through the ByRef fileName.
        fileName = filePath
        Str = ""
        idx = InStrRev(filePath, "\")
        If idx > 1 Then
            Str = Left(filePath, idx)
            SettingXmlHelper.SetDftPath(CESEnum_pathType.ExportData, Str)
        End If

        tableName = tabName

        tCols = grd.ColumnCount
        ' grd1 is sized for every grid row plus the header and for every grid column. Row 1
        ' receives the headers and qualifying rows are packed from row 2, so unused rows and
        ' columns stay empty.
        grd1 = ArrDeclareWithLow(1, grd.RowCount() + 1, 1, tCols)
        grd2 = ArrDeclareWithLow(1, tCols)

        j = 0
        For col = 1 + IIf(grd.ChkMultiSelect, 1, 0) To tCols
            If InStr(1, (("," & hiddenCols) & ","), (("," & (col - IIf(grd.ChkMultiSelect, 1, 0))) & ",")) <= 0 Then
                j = j + 1
                grd2(j) = 0
                grd1(1, j) = grd.HeaderText(col - IIf(grd.ChkMultiSelect, 1, 0))
            End If
        Next

        ' The flag array is trimmed to the j visible columns, so its length matches the exported
        ' column count.
        grdcol = ArrDeclareWithLow(1, j)
        Array.ConstrainedCopy(grd2, 1, grdcol, 1, j)
        grd2 = grdcol

        needs = (realType = CESEnum_DataTvType.TmpRW Or realType = CESEnum_DataTvType.TmpRWC Or realType = CESEnum_DataTvType.TmpRO Or realType = CESEnum_DataTvType.Todo Or realType = CESEnum_DataTvType.Done)
        If needs = True Then
            needs = needs AndAlso tabs.Count > 1
        End If
        tCollist = ""
        colstr = ""
        ' Fields are matched to grid headers by Alias when it is set, otherwise by Name.
        If Not tabs Is Nothing AndAlso tabs.Count > 0 Then
            With tabs.Item(0) '具体是哪个table关系不大，只要获取文件字段是哪些
                For col = 0 To .Fields.Count - 1
                    If .Fields.Item(col).BaseType = CESEnum_BaseType.File Then
                        If String.IsNullOrEmpty(.Fields.Item(col).Alias) Then
                            AppItemToList(.Fields.Item(col).Name, tCollist, ",", False)
                        Else
                            AppItemToList(.Fields.Item(col).Alias, tCollist, ",", False)
                        End If
                    End If

                    '需求37384,导出Excel，如果是链接字段只支持导出链接查询的结果，无法导出单个字段的值，需要加上
                    If .Fields.Item(col).BaseType = CESEnum_BaseType.Link Then
                        If String.IsNullOrEmpty(.Fields.Item(col).Alias) Then
                            AppItemToList(.Fields.Item(col).Name, colstr, ",", False)
                        Else
                            AppItemToList(.Fields.Item(col).Alias, colstr, ",", False)
                        End If
                    End If
                Next
            End With
        End If
        totalRows = grd.RowCount
        bIsExport = exportT
        t_select = 0
        For row = 0 To totalRows - 1
            j = 0
            bExportRow = bIsExport
            If bIsExport Then
                If realType <> CESEnum_DataTvType.View And realType <> CESEnum_DataTvType.Done And realType <> CESEnum_DataTvType.Todo Then
                    bExportRow = grd.Text(row, canExport)
                End If
            End If
            If bExportRow Then
                If grd.ChkMultiSelect And grd.Checked(row) Or Not (grd.ChkMultiSelect) Then
                    t_select = t_select + 1
                    ' When rcId is 0 the row id is not read, and rn keeps its previous value.
                    If rcId <> 0 Then rn = grd.Text(row, rcId)
                    If needs Then
                        AppItemToList(rn, select_rn, ",", False)
                        If realType = CESEnum_DataTvType.Todo Or realType = CESEnum_DataTvType.Done Then
                            AppItemToList(grd.Text(row, wiId), wiIds, ",", False)
                        End If
                    End If
                    For col = 1 + IIf(grd.ChkMultiSelect, 1, 0) To tCols
                        If InStr(1, (("," & hiddenCols) & ","), (("," & (col - IIf(grd.ChkMultiSelect, 1, 0))) & ",")) <= 0 Then
                            j = j + 1
                            tmstr = grd.Text(row, col - IIf(grd.ChkMultiSelect, 1, 0))
                            If InStr(1, (("," & tCollist) & ","), (("," & grd.HeaderText(col - IIf(grd.ChkMultiSelect, 1, 0))) & ",")) > 0 Then
                                tmstr = grd.Text(row, col - IIf(grd.ChkMultiSelect, 1, 0)).Replace(" 0:00:00", "")
                            End If
                            ' A column whose header names a Link field gets flag 1 in grd2; all
                            ' other visible columns keep 0.
                            If InStr(1, (("," & colstr) & ","), (("," & grd.HeaderText(col - IIf(grd.ChkMultiSelect, 1, 0))) & ",")) > 0 Then
                                grd2(j) = 1
                            End If
                            ' t_select counts the rows taken so far, so the n-th qualifying row
                            ' lands in array row n + 1, just below the header.
                            grd1(1 + t_select, j) = tmstr

                        End If
                    Next
                End If
            End If
        Next
        ' When nothing qualified, no master sheet is added, rec stays empty and the detail step is
        ' skipped as well.
        If t_select > 0 Then
            sheetName.Add(tableName)
            rec.Add(grd1)
            rec.Add(grd2)
        End If
        grdtmp = Nothing
        grddata = Nothing
        ' grd1 is reset to an empty array before the detail tables reuse it.
        grd1 = Array.CreateInstance(GetType(Object), 0, 0)
        If needs = True And t_select > 0 Then
            cSvc = New cGetData
            cSvc.Connect(g_newConnState)

            Dim arr() As String
            sql = ""

            Dim tabIndex As Integer = 0

            For j = 1 To tabs.Count - 1
                If Not String.IsNullOrEmpty(tabs.Item(j).Alias) Then
                    tableName = tabs.Item(j).Alias
                Else
                    tableName = tabs.Item(j).Name
                End If

                ' These system columns are left out of each detail sheet; the same list is passed
                ' to GetData.
                sql = "_rcId,_rn,_cn,__clientsysrowid__"

                If String.IsNullOrEmpty(wiIds) Then
                    ' Record2ArrNew runs with iStart 0, so every returned field except the
                    ' excluded ones becomes a column under a header row, and grd2 is replaced by
                    ' this table's flags.
                    dr = cSvc.GetData(tabs.Item(j), tabIndex, sql, select_rn, wiIds, 0, 0, "", 0)
                    Using dr
                        If dr Is Nothing Then
                            Err.Raise(cSvc.ErrNumber, , cSvc.ErrDescription)
                        End If
                        Record2ArrNew(dr, grd1, grd2, 0, sql)
                    End Using
                Else
                    ' One query runs per work-item id, and the results are joined into a single
                    ' sheet.
                    arr = wiIds.Split(",")
                    For i = 0 To arr.Length - 1
                        dr = cSvc.GetData(tabs.Item(j), tabIndex, sql, select_rn, arr(i), 0, 0, "", 0)

                        Using dr
                            If dr Is Nothing Then
                                Err.Raise(cSvc.ErrNumber, , cSvc.ErrDescription)
                            End If

                            ' The first result supplies the header row and the starting data, even
                            ' when it has no rows.
                            If i = 0 Then
                                Record2ArrNew(dr, grdtmp, grd2, 0, sql)
                                grd1 = grdtmp
                                grddata = grd1
                            Else
                                ' Later non-empty results are converted without a header and
                                ' appended. The merged array has room for the accumulated rows
                                ' plus the new ones; the accumulated data is copied to the front
                                ' and the new block to the end, and grddata then points at the
                                ' merged array.
                                If dr.rowCount > 0 Then
                                    Record2ArrNew(dr, grdtmp, grd2, 0, sql, False)
                                    grd1 = ArrDeclareWithLow(1, UBound(grd1, 1) + UBound(grdtmp, 1), 1, UBound(grdtmp, 2))
                                    System.Array.Copy(grddata, 1, grd1, 1, grddata.Length)
                                    System.Array.Copy(grdtmp, 1, grd1, grd1.Length - grdtmp.Length + 1, grdtmp.Length)
                                End If
                                grddata = grd1
                            End If
                        End Using
                    Next
                End If


                ' Every detail table adds a sheet, even when its queries returned only a header.
                sheetName.Add(tableName)
                rec.Add(grd1)
                rec.Add(grd2)

            Next


        End If
        ' PopExportExl writes all collected sheets to the chosen path; with no sheets, only the
        ' R27656 message is shown.
        If rec.Count > 0 Then
            CesControl.PopExportExl(filePath, sheetName, rec)

            EchoMsg(ResourceControl.LoadResString(27649))
        Else
            EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R27656"), ResourceControl.LoadResString("R27654")))
        End If
ExitLine:
        dr = Nothing
        rec = Nothing
        If IsArray(grd1) = True Then
            grd1 = Nothing
        End If
        If IsArray(grd2) = True Then
            grd2 = Nothing
        End If
        If IsArray(grdcol) = True Then
            grdcol = Nothing
        End If
        Exit Sub
ErrLine:
        ' As in ExportToTxt, errors, including raised service errors, are reported once, and
        ' cleanup runs at ExitLine.
        EchoError(Err.Number, Err.Description, "ExportExl", True, 0)
        Resume ExitLine
    End Sub

    ''' <summary>
    ''' Converts the recordset into a 1-based array with field names in row 1 and one row per
    ''' record, and returns per-column flags set to 1 for esLongVarBinary fields. Fields before
    ''' iStart and names in sHiddenCols are skipped. Reading starts at the recordset's current
    ''' position, since no MoveFirst is done.
    ''' </summary>
    Friend Shared Sub Record2Arr(ByVal oRs As IESRecordset, ByRef arr As System.Array, Optional ByRef arrCol As System.Array = Nothing, Optional ByVal iStart As Int32 = 1, Optional ByVal sHiddenCols As String = "")
        Dim r As System.Array = Nothing
        Dim col As System.Array = Nothing
        Dim cols As System.Array = Nothing
        Dim i As Int32
        Dim c As Int32
        Dim n As Int32
        Dim tmp As String
        Dim hs As String
        Dim cc As Int32

        n = oRs.rowCount
        ' The array is as wide as fieldCount even when columns are skipped, so trailing columns
        ' stay empty; only the flag array is trimmed.
        r = ArrDeclareWithLow(1, n + 1, 1, oRs.fieldCount)
        col = ArrDeclareWithLow(1, oRs.fieldCount)
        ' Pass 0 writes names without moving; passes 1 to n read the current record and then
        ' advance, so n records fill rows 2 to n + 1.
        For i = 0 To n
            c = 0
            For cc = iStart To oRs.fieldCount - 1
                hs = oRs.fieldName(cc)
                If InStr(1, (("," & sHiddenCols) & ","), (("," & hs) & ",")) <= 0 Then
                    c = c + 1
                    If i = 0 Then
                        col(c) = IIf(oRs.fieldType(cc) = ESDataTypes.esLongVarBinary, 1, 0)
                        r(i + 1, c) = hs
                    Else
                        tmp = oRs.fields(cc, "")
                        r(i + 1, c) = tmp
                    End If
                End If
            Next
            If i > 0 Then
                oRs.MoveNext()
            End If
        Next
        ' c holds the visible column count from the last pass, which matches every pass because
        ' the hidden list does not change.
        cols = ArrDeclareWithLow(1, c)
        Array.ConstrainedCopy(col, 1, cols, 1, c)

        arr = r
        arrCol = cols
    End Sub

    ''' <summary>
    ''' Converts a recordset into a 1-based array of text sized exactly to the visible columns, with
    ''' an optional header row, and returns esLongVarBinary flags per column. When hasDetail is
    ''' True, it also appends each record's _rcId to rcIds, and for isTodoOrDone its _wiId to wiIds.
    ''' </summary>
    Friend Shared Sub Record2ArrNew(ByVal rs As IESRecordset, ByRef arr As System.Array, Optional ByRef arrCol As System.Array = Nothing, Optional ByVal iStart As Integer = 1, Optional ByVal sHiddenCols As String = "", Optional ByVal withHead As Boolean = True, Optional ByVal hasDetail As Boolean = False, Optional ByVal isTodoOrDone As Boolean = False, Optional ByRef wiIds As String = "", Optional ByRef rcIds As String = "")
        Dim rv As Array = Nothing
        Dim colmap As New List(Of Integer)
        Dim colNames As New List(Of String)
        Dim coln As New List(Of Integer)
        Dim c As Integer = 0
        Dim i As Integer
        Dim j As Integer
        Dim tmp As String = ""
        Dim startPos As Integer

        ' coln maps each output column to its field index, so the rows below are read by index
        ' without checking the hidden list again.
        For i = iStart To rs.fieldCount - 1
            tmp = rs.fieldName(i)
            If Not PubFunc.ItemExists(tmp, sHiddenCols) Then
                c = c + 1
                colmap.Add(CInt(IIf(rs.fieldType(i) = ESDataTypes.esLongVarBinary, 1, 0)))
                colNames.Add(tmp)
                coln.Add(i)
            End If
        Next
        arrCol = ArrDeclareWithLow(1, colmap.Count)
        For i = 0 To colmap.Count - 1
            arrCol(i + 1) = colmap(i)
        Next

        ' With withHead False, which is how results are appended to an existing sheet, data starts
        ' at row 1. With a header, names go in row 1 and data starts at row 2, e.g. 3 records fill
        ' rows 2 to 4.
        If withHead = False Then
            rv = ArrDeclareWithLow(1, rs.rowCount(), 1, c)
            startPos = 1
        Else
            rv = ArrDeclareWithLow(1, rs.rowCount() + 1, 1, c)
            startPos = 2
            For i = 0 To colNames.Count - 1
                rv(1, i + 1) = colNames(i)
            Next
        End If

        ' The cursor is reset first, so the result does not depend on where the caller left it.
        rs.MoveFirst()
        For i = 0 To rs.rowCount - 1
            If hasDetail Then
                PubFunc.AppItemToList(rs.fieldsText("_rcId", ""), rcIds)
                If isTodoOrDone Then
                    PubFunc.AppItemToList(rs.fieldsText("_wiId", 0), wiIds)
                End If
            End If
            For j = 0 To coln.Count - 1
                ' Each value is converted with CStr, so the array holds text only.
                rv(i + startPos, j + 1) = CStr(rs.fields(coln(j), ""))
            Next
            rs.MoveNext()
        Next
        arr = rv
    End Sub

End Class
End Namespace
