' Exports, prints, reopens and resaves case workbooks, and routes Excel application events into
' the case-book logic of ESXlMain. SaveAsRep, PrintRep, OpenWi and ResaveCase first call OpenCase,
' which makes the case the active book in m_oActBook, then work through g_oOperator; export and
' print close that book again through CloseBook. Event handlers return early while
' g_oOperator.IsPassEvent is set, so code that opens or switches books can silence them, and
' several also ignore any book that is not a case book (BkCase). Every activation path ends in
' ActiveBook_, which resolves m_oActBook from m_oBooks by full name and then refreshes menus and
' UI for that book type.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Core
Imports DBCommon
Imports System.Linq
Imports Microsoft.Office.Interop
Imports System.Xml
Imports Newtonsoft.Json

Partial Public Class ESXlMain

    '新web客户端

    '导出、套打
    Public Sub SaveAsRep(ByVal rcId As String, ByVal nameType As String, ByVal num As Integer, ByRef caseName As String, _
                         Optional ByVal fileType As CESEnum_ExportFileType = CESEnum_ExportFileType.Z_Excel, Optional createXLS As Boolean = False, Optional ByVal waterMarkXml As String = "")
        '获取导出文件名的系统字段
        Dim sSestemFieldValue As String = "", sSystemField As String
        ' nameType is XML whose root carries the dir, exportFile and p attributes and whose child
        ' elements each name one part of the output file name. The case is saved under dir,
        ' optionally turned into a PDF, and the export is logged; caseName returns the joined name
        ' parts.
        Dim xlCase As XlCaseBook, oRepRcDef As cRepCase, oRepRcDefRepo As New cRepCaseRepo
        Dim sFileFullNameOld As String, sFileFullNameNew As String

        Dim bSupportUnProtect As Boolean
        Dim waterMarking As ESWaterMarking
        Dim xmlDoc As XmlDocument
        Dim waterMarkingPicPath As String = ""
        Dim dicFileInfo As New Dictionary(Of String, Object)

        oRepRcDef = New cRepCase()

        '获取案卷信息
        m_oXml.LoadXml(nameType)

        Dim docElement As XmlElement = m_oXml.DocumentElement
        ' OpenCase must succeed because it sets m_oActBook, which is cast to XlCaseBook below; the
        ' exportFile and dir attributes are passed through to it.
        If Not OpenCase(rcId, True, "", "", False, False, Nothing, True, False, -1, CBool(docElement.GetAttribute("exportFile")), docElement.GetAttribute("dir"), False, False, False, True, False, True) Then
            Exit Sub
        End If

        oRepRcDefRepo.Connect(g_newConnState, "", "")
        ' The case definition supplies the fill date, the filler's name and the log details; if it
        ' is not found, the repository's own error number and text are raised.
        oRepRcDef = oRepRcDefRepo.GetOne(rcId)
        If oRepRcDef Is Nothing Then
            Call Err.Raise(oRepRcDefRepo.ErrNumber, , oRepRcDefRepo.ErrDescription)
        End If


        '如果类型是案卷本就导出立卷册中的
        xlCase = CType(m_oActBook, XlCaseBook)

        '判断sNameType是否有文件名要求:00时间WJ主要是文件名时用0作分隔符

        For Each oNode As XmlElement In docElement.ChildNodes
            ' Each child element adds one part prefixed with "_", so the order of the child nodes
            ' is the order of the parts in the file name.
            sSystemField = oNode.GetAttribute("id")

            Select Case sSystemField
                '判断是那个字段

                Case "name" '0文件名,案卷名
                    sSestemFieldValue = sSestemFieldValue & "_" & xlCase.GetRtName()
                Case "date" '1日期,一般取案卷建档日期，如果传入参数
                    sSestemFieldValue = sSestemFieldValue & "_" & Format(oRepRcDef.FillDate, "yyyyMMdd")
                Case "person" '3操作员姓名，使用传入的参数的操作员ID转换成姓名
                    sSestemFieldValue = sSestemFieldValue & "_" & oRepRcDef.Filler.UserName
                Case "number" '4文件号,这个可以传入参数
                    sSestemFieldValue = sSestemFieldValue & "_" & num

                ' Any other id is treated as a field id and looked up as "F" & id in each table in
                ' turn; the first table holding it wins, and ids that match no field add nothing.
                Case Else
                    '过滤掉thesaurus、ctrlSpinnerEdit2控件,只允许其它具有值的控件
                    Dim xlFld As XlField
                    For iTab As Integer = 1 To xlCase.XlTables.Count
                        xlFld = xlCase.XlTables.Item(iTab).Item("F" & oNode.GetAttribute("id"))
                        If xlFld IsNot Nothing Then
                            Exit For
                        End If
                    Next
                    If xlFld Is Nothing Then
                        Continue For
                    End If

                    '根据SY控件切换成切换后 取值
                    Dim oValue As Object = xlCase.GetRngVal_(xlFld.Rng, True, False, "")
                    Dim bIsBaseTime As Boolean = True
                    Call xlCase.Xl_getV(oValue, xlFld.BaseType, bIsBaseTime, False)

                    ' The value is appended only when Xl_getV clears bIsBaseTime; date fields are
                    ' then written as yyyyMMdd, and otherwise the part is left out.
                    If Not bIsBaseTime Then
                        If xlFld.BaseType = CESEnum_BaseType.BsDttm Then
                            oValue = Format(CDate(oValue), "yyyyMMdd")
                        End If
                        sSestemFieldValue = sSestemFieldValue & "_" & oValue
                    End If
            End Select


        Next
        ' Mid from position 2 drops the leading underscore, e.g. "_A_B" becomes "A_B".
        sSestemFieldValue = Mid(sSestemFieldValue, 2)
        ' caseName gets the joined parts before the numeric fallback, so it stays empty when no
        ' part was produced.
        caseName = sSestemFieldValue

        ' With no parts at all the file is named by num, e.g. num 5 gives "5".
        If sSestemFieldValue = "" Then
            sSestemFieldValue = num
        End If
        ' PureString is given the characters Windows does not allow in file names, plus square
        ' brackets.
        sSestemFieldValue = PureString(sSestemFieldValue, "\/:*?""<>|[]")


        '把文件名赋值到Workbook工作薄名称后面，用于判断是否重名
        If docElement.GetAttribute("dir").Length >= 200 Then
            caseName = ""
            Call CloseBook(m_oActBook.FullName, True, False, False, "")
            Exit Sub
        End If

        ' The name is cut so that directory plus name is 200 characters, e.g. a 150-character dir
        ' and an 80-character name keep 50 characters; the limit counts dir as given, before the
        ' separator and extension are added.
        If Len(docElement.GetAttribute("dir") & sSestemFieldValue) > 200 Then
            sSestemFieldValue = sSestemFieldValue.Substring(0, 200 - (docElement.GetAttribute("dir")).Length)
        End If
        Dim exp As String = GetExp(xlCase.FileFormat)
        sFileFullNameOld = docElement.GetAttribute("dir")

        Call PubFunc.AppendPathSplitChar(sFileFullNameOld, "\")
        sFileFullNameNew = sFileFullNameOld & sSestemFieldValue & "." & exp
        ' On a name clash the suffix is num - 1, e.g. num 3 gives "A_B(2).xlsx"; the suffixed path
        ' is used without a further check.
        If My.Computer.FileSystem.FileExists(sFileFullNameNew) Then

            sSestemFieldValue = sFileFullNameOld & sSestemFieldValue & "(" & num - 1 & ")." & exp
        Else
            ' From here sSestemFieldValue holds the full target path, not just the name.
            sSestemFieldValue = sFileFullNameNew
        End If

        '---------------------------------------------------嵌入水印---------------------------------------------------
        If Not String.IsNullOrEmpty(waterMarkXml) Then
            xmlDoc = New XmlDocument()
            xmlDoc.LoadXml(waterMarkXml)
            waterMarking = New ESWaterMarking
            waterMarking.FromXml(xmlDoc.DocumentElement, True)
            ' Type 1 uses the image file given in the XML; any other type renders the watermark
            ' text into a PNG with a random 10-character name in the login work directory.
            If waterMarking.WaterMarking.Type = 1 Then
                waterMarkingPicPath = waterMarking.WaterMarking.ImagePath
            Else
                waterMarkingPicPath = g_newConnState.loginInfo.workDir + "\" + PubFunc.RandomString(10) + ".png"

                '进行变量的替换
                Call g_oEMnew.getUserInfo(dicFileInfo, g_newConnState.loginInfo.userId, True)

                Dim ss As String = waterMarking.WaterMarking.Word
                For Each item As String In dicFileInfo.Keys
                    ss = ss.Replace("<" + item + ">", dicFileInfo(item).ToString)
                Next

                ' Only text-style tables are scanned; a field's placeholder is "<T" & TabId & ".F"
                ' & fldId & ">", e.g. "<T2.F7>".
                For Each sht As XlTable In xlCase.XlTables
                    If sht.Style <> CESEnum_TabStyle.Sty_Text Then
                        Continue For
                    End If
                    For iCol As Integer = 1 To sht.FieldCount
                        Dim fld As XlField = sht(iCol)
                        Dim sName As String = "T" & CStr(sht.TabId) + ".F" + CStr(fld.fldId)
                        sName = "<" + sName + ">"

                        If Not ss.Contains(sName) Then
                            Continue For
                        End If
                        Dim ov As Object = xlCase.GetRngVal_(fld.Rng, True, False, "")
                        Dim b As Boolean = True
                        Call xlCase.Xl_getV(ov, fld.BaseType, b, False)

                        If Not b Then
                            If fld.BaseType = CESEnum_BaseType.BsDttm Then
                                ov = Format(CDate(ov), "yyyyMMdd")
                            End If
                        End If
                        ' Date formatting applies only when Xl_getV cleared b; otherwise the value
                        ' from GetRngVal_ and Xl_getV is used as is.
                        ss = ss.Replace(sName, ov)
                    Next

                Next

                waterMarking.WaterMarking.Word = ss
                ' The generated image is then set as the sheet background before saving, and again
                ' if the case is reopened for a second save.
                waterMarking.WaterMarking.CreatePic(waterMarkingPicPath, False)
            End If

        End If
        '---------------------------------------------------嵌入水印---------------------------------------------------
        If Not CBool(docElement.GetAttribute("p")) OrElse fileType = CESEnum_ExportFileType.Z_Pdf_Opinion OrElse fileType = CESEnum_ExportFileType.Z_Pdf_Report Then
            bSupportUnProtect = True
            xlCase.UnProtectBook(True)
        End If

        '如果有水印 设置水印
        If Not String.IsNullOrEmpty(waterMarkingPicPath) Then
            g_oOperator.setBackgroundPic(waterMarkingPicPath)
        End If
        '先pdf
        Dim bSavedPdf As Boolean = False
        ' The direct PDF route needs no SpireHelper bind key and a feature level above 3. A
        ' failure is swallowed, leaving bSavedPdf False so the later conversion takes over; on
        ' success the book is protected again at once and the flag is cleared so it is not
        ' protected twice.
        If Not SpireHelper.SpireHelper.HasBindKey Then

            If g_newConnState.loginInfo.feature > 3 Then
                If fileType = CESEnum_ExportFileType.Z_Pdf_Opinion OrElse fileType = CESEnum_ExportFileType.Z_Pdf_Report Then
                    Try
                        g_oOperator.SavePdf(sSestemFieldValue)
                        bSavedPdf = True
                        If bSupportUnProtect Then
                            xlCase.ProtectBook(0)
                        End If
                        bSupportUnProtect = False
                    Catch ex As Exception

                    End Try
                End If
            End If
        End If
        Dim sSaveName As String = ""
        Dim sSavePath As String = ""
        '这个地方要做限制:pdf 禁止出xls wps出xlsx的时候，需要出下xls  pdf不出，excel出下xls
        Dim createByMainXLS As Boolean = False
        ' A PDF from an xls book, or from WPS with format 0, or any call with createXLS, is saved
        ' with format 1 and marked createByMainXLS; every other case jumps to ExportXlsx and keeps
        ' the book's own format.
        If (fileType = CESEnum_ExportFileType.Z_Pdf_Opinion OrElse fileType = CESEnum_ExportFileType.Z_Pdf_Report) AndAlso (xlCase.FileFormat = CESEnum_fileFormat.Z_fmt_Xls OrElse (g_oOperator.IsWps AndAlso xlCase.FileFormat = 0)) Then

        ElseIf createXLS Then
        Else
            GoTo ExportXlsx
        End If
        createByMainXLS = True
        g_oOperator.saveBook(GetKKWkDir(g_newConnState, ""), sSestemFieldValue, sSavePath, sSaveName, False, 1)

        GoTo SaveOver
ExportXlsx:
        g_oOperator.saveBook(GetKKWkDir(g_newConnState, ""), sSestemFieldValue, sSavePath, sSaveName, False, xlCase.FileFormat)


SaveOver:
        g_oOperator.Updlinks()

        ' When the operator saved under a different name, the book's key in m_oBooks is changed to
        ' the target path so CloseBook can find it by that path.
        If sSestemFieldValue = sSaveName Then
        Else
            Call m_oBooks.ChgKey(sSaveName, sSestemFieldValue)
        End If

        If bSupportUnProtect Then
            xlCase.ProtectBook(0)
        End If

        ' ExecRuleAfterExport runs after protection is restored and before the book is closed.
        xlCase.ExecRuleAfterExport()

        Call CloseBook(sSestemFieldValue, True, False, False, "")

        ' The steps below need a feature level above 3; if no saved file exists at that point, the
        ' sub ends without logging.
        If g_newConnState.loginInfo.feature > 3 Then

            If FileIO.FileSystem.FileExists(sSestemFieldValue) Then
            Else
                Exit Sub
            End If


            If bSavedPdf Then
            Else
                If fileType = CESEnum_ExportFileType.Z_Pdf_Opinion OrElse fileType = CESEnum_ExportFileType.Z_Pdf_Report Then
                    Try
                        ' The PDF is written beside the spreadsheet under the same base name.
                        Call PdfOperator.Excel2PDF(sSestemFieldValue, sSestemFieldValue.Substring(0, sSestemFieldValue.LastIndexOf(".")) + ".pdf")
                    Catch ex As Exception

                        ' If conversion fails, the spreadsheet is deleted and the export is
                        ' retried once with createXLS True and no watermark. The retry cannot
                        ' recurse again, logs on its own, and this call then exits.
                        If FileIO.FileSystem.FileExists(sSestemFieldValue) Then
                            FileIO.FileSystem.DeleteFile(sSestemFieldValue)
                        End If
                        '从xlsx导出xls pdf实质没有导出
                        If Not createXLS Then
                            Call SaveAsRep(rcId, nameType, num, caseName, fileType, True, "")
                        End If
                        Exit Sub
                    Finally
                    End Try

                    ' The intermediate spreadsheet is removed for report PDFs and whenever an xls
                    ' was made only for conversion.
                    If fileType = CESEnum_ExportFileType.Z_Pdf_Report OrElse createByMainXLS Then
                        If FileIO.FileSystem.FileExists(sSestemFieldValue) Then
                            FileIO.FileSystem.DeleteFile(sSestemFieldValue)
                        End If

                    End If


                    ' For opinion PDFs with p set, or after an xls intermediate (never for
                    ' reports), the case is reopened and saved again in its own format with the
                    ' watermark background but without the UnProtectBook call, so a spreadsheet is
                    ' delivered beside the PDF.
                    If fileType <> CESEnum_ExportFileType.Z_Pdf_Report AndAlso ((CBool(docElement.GetAttribute("p")) AndAlso fileType = CESEnum_ExportFileType.Z_Pdf_Opinion) OrElse createByMainXLS) Then

                        If FileIO.FileSystem.FileExists(sSestemFieldValue) Then
                            FileIO.FileSystem.DeleteFile(sSestemFieldValue)
                        End If


                        If Not OpenCase(rcId, True, "", "", False, False, Nothing, True, False, -1, CBool(docElement.GetAttribute("exportFile")), docElement.GetAttribute("dir"), False, False, False, True, False, False) Then
                            Exit Sub
                        End If

                        xlCase = CType(m_oActBook, XlCaseBook)
                        '背景水印

                        If Not String.IsNullOrEmpty(waterMarkingPicPath) Then
                            g_oOperator.setBackgroundPic(waterMarkingPicPath)
                        End If


                        g_oOperator.saveBook(GetKKWkDir(g_newConnState, ""), sSestemFieldValue, sSavePath, sSaveName, False, xlCase.FileFormat)


                        If sSestemFieldValue = sSaveName Then
                        Else
                            Call m_oBooks.ChgKey(sSaveName, sSestemFieldValue)
                        End If
                        Call CloseBook(sSestemFieldValue, True, False, False, "")

                    End If
                End If
            End If

        End If


        '记录日志
        Dim sTitle As String
        Dim sAction As String
        ' Logging is reached only when no early exit was taken above.
        sTitle = ResourceExternal.LoadResString("R27625", "导出表单")
        sAction = sTitle & ", " & oRepRcDef.Desc
        Call LogAction(g_newConnState, sTitle, sAction, oRepRcDef.RtId, rcId, oRepRcDef.WiId)
    End Sub


    ''' <summary>
    ''' The custom path prints sheetName through CasePrint_Custom_, which is handed
    ''' needLogPrintTimes; the standard path checks the print-count limit first and always asks for
    ''' AfterPrint.
    ''' </summary>
    Public Sub PrintRep(ByVal rcId As String, ByVal sheetName As String, ByVal useCustom As Boolean, ByVal printerName As String)
        Dim needLogPrintTimes As Boolean = False
        If Not OpenCase(rcId, True, "", "", False, False, Nothing, True, False, -1, False, "", False, False, False, True, False, False) Then Exit Sub


        If useCustom Then
            ' The operator's active sheet is set before custom printing so that the print works on
            ' sheetName.
            g_oOperator.activeSheetName = sheetName
            Call CasePrint_Custom_(True, sheetName, printerName, needLogPrintTimes)
        Else
            If Not CheckPrintTimes() Then
                Call EchoMsg(AppInstance.ExcelAppHwnd, ResourceExternal.LoadResString("R27731", "已经超过了打印次数的限制。"))
                Call CloseBook(m_oActBook.FullName, True, False, False, "")
                Exit Sub
            End If
            needLogPrintTimes = True

            g_oOperator.PrintBook(sheetName, printerName)
        End If
        If needLogPrintTimes Then
            AfterPrint()
        End If
        ' The book opened for printing is closed here. The limit-exceeded path closes it before
        ' exiting.
        Call CloseBook(m_oActBook.FullName, True, False, False, "")

    End Sub


    Public Sub ImportData(ByVal fileName As String, ByVal rcIds As String, ByRef shNames As List(Of String), ByRef data As Object)
        ' The arguments, including the ByRef lists, go straight to g_oOperator.ImportData.
        Call g_oOperator.ImportData(fileName, rcIds, shNames, data)
    End Sub


    '读取Excel文件数据，用于系统字段的引用
    Public Function ReadXlsData(ByVal fileName As String, Optional ByVal cursor As Integer = 1, Optional ByVal fetchSize As Integer = 0, Optional ByRef toTheEnd As Boolean = False) As Object
        Dim retDd As Object

        ' cursor, fetchSize and toTheEnd pass straight through to the operator read, which runs
        ' before the main window is activated again.
        retDd = g_oOperator.readXlsData(fileName, cursor, fetchSize, toTheEnd)

        m_oFenvaVexOperator.ActivateCaxMain()

        ReadXlsData = retDd

    End Function
    Public Sub OpenWi(ByVal rcId As String, ByVal wiId As String, Optional ByVal redo As Boolean = False)
        ' The case opens with the given work item id and redo flag and stays open.
        If Not OpenCase(rcId, True, wiId, "", False, True, Nothing, False, False, -1, False, "", True, False, redo, True, False, False) Then Exit Sub

    End Sub
    Public Sub ResaveCase(ByVal rcId As String, ByRef saveSucceed As Boolean)
        ' saveSucceed is set False first so that a failed OpenCase reports failure; otherwise it
        ' takes the result of CaseSave_.
        saveSucceed = False
        If Not OpenCase(rcId, False, "", "", False, False, Nothing, True, False, -1, False, "", True, False, False, True, False, False) Then Exit Sub
        saveSucceed = CaseSave_(True, False, False, False, True, False)
    End Sub
    '判断是否不是案卷本
    Public Function IsNotCaseBook(ByVal fileName As String) As Boolean
        Dim oBookType As CESEnum_BookType
        oBookType = CESEnum_BookType.BkGeneral

        ' Files not registered in m_oBooks count as general books, so only registered case books
        ' return False.
        If Me.m_oBooks.Exists(fileName) Then
            oBookType = m_oBooks.Item(fileName).BookType
        End If
        IsNotCaseBook = Not oBookType.Equals(CESEnum_BookType.BkCase)

    End Function

    Public Sub SetExcelOpt(ByVal excelOpt As Object)
        m_oFenvaVexOperator.SetExcelOpt(excelOpt)
    End Sub

    Private Function GetTypeAppEvents_Event(ByVal assem As System.Reflection.Assembly) As System.Type
        Dim oType As System.Type
        If assem Is Nothing Then
            Throw New Exception(ResourceControl.LoadResString("R24582", "未找到 Excel.Application 组件"))
        End If
        ' Types are matched by simple name only, so the first type named AppEvents_Event in any
        ' namespace is returned; a null assembly throws, and Nothing is returned when none is
        ' found.
        For Each oType In assem.GetTypes
            If oType.Name = "AppEvents_Event" Then
                GetTypeAppEvents_Event = oType
                Exit Function
            End If
        Next
        '没找到
        GetTypeAppEvents_Event = Nothing
    End Function

    ''' <summary>
    ''' 激活案卷本工作表事件
    ''' </summary> 
    Public Sub OnSheetActivate(ByVal shIndex As Integer)
        Dim ex As Exception
        Try
            '不是案卷本时不处理
            If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then
                Exit Sub
            End If

            '如果是2013.确保不能选择隐藏的单元格，所以按工作表的保护功能，防止激活隐藏行
            If g_oOperator.IsEqualOrGreaterExcel2013 Then
                ' On Excel 2013 and later the activated sheet's protection is applied so that
                ' hidden rows cannot be selected.
                Call CType(m_oActBook, XlCaseBook).ProtectBook(shIndex)
            End If

        Catch ex
            ' Errors are shown, not rethrown; each handler reports with its own error code.
            Call EchoError(ex, -1556, "OnSheetActivate", AppInstance.ExcelAppHwnd)
        End Try
    End Sub
    Public Sub Excel_SheetActivate(ByVal sh As Object)
        Dim ex As Exception
        Try
            '在打开的时候禁止
            If g_oOperator Is Nothing OrElse g_oOperator.IsPassEvent Then Exit Sub
            ' No case-book check is made here; SelectionChangedOnOpen is called for any book.
            Call SelectionChangedOnOpen()
        Catch ex
            Call EchoError(ex, -1353, "SheetActivate", AppInstance.ExcelAppHwnd)
        End Try
    End Sub
    Public Sub Excel_SheetChange(ByVal sh As Object, ByVal target As Object)
        Dim ex As Exception
        Try
            '切换案卷中不发生
            If g_oOperator Is Nothing OrElse g_oOperator.IsPassEvent Then Exit Sub
            If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then
                Exit Sub
            End If
            Call OnSheetChange(sh, target)
        Catch ex
            Call EchoError(ex, -1369, "SheetChange", AppInstance.ExcelAppHwnd)
        End Try
    End Sub

    Private Sub OnSheetChange(ByVal sh As Object, ByVal target As Object)

        Dim vPara() As Object
        Dim r As Object
        '获取主单元格
        Dim isSingleCell As Boolean
        ' A single cell is used as is; otherwise the outer merge area of the changed range is
        ' used.
        isSingleCell = g_oOperator.IsSingleCell(CType(target, Microsoft.Office.Interop.Excel.Range))
        If isSingleCell Then
            r = target
        Else
            r = g_oOperator.GetRangeOuterMergeArea(CType(target, Microsoft.Office.Interop.Excel.Range))
        End If


        vPara = g_oOperator.GetRangeProp(CType(r, Microsoft.Office.Interop.Excel.Range))
        ' A Nothing result means the range has no properties, and the change is ignored; otherwise
        ' the sheet index and the first four values go to SheetChange.
        If vPara Is Nothing Then
            Exit Sub
        End If
        SheetChange(sh.Index, CInt(vPara(0)), CInt(vPara(1)), CInt(vPara(2)), CInt(vPara(3)), isSingleCell)


    End Sub

    Public Sub Excel_SheetFollowHyperlink(ByVal sh As Object, ByVal target As Object)
        Dim ex As Exception
        Try
            If g_oOperator Is Nothing OrElse g_oOperator.IsPassEvent Then Exit Sub

            If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then Exit Sub
            ' Only hyperlinks with an empty Address, which point into the workbook, are handled
            ' here; links with an address are left to Excel.
            If Len(target.Address) > 0 Then
                Exit Sub
            End If

            Dim vPara() As Object
            vPara = g_oOperator.GetRangeProp(target.Range)
            If vPara Is Nothing Then
                Exit Sub
            End If
            SheetFollowHyperlink(sh.Index, CInt(vPara(0)), CInt(vPara(1)), False)
        Catch ex
            Call EchoError(ex, -1321, "SheetFollowHyperlink", AppInstance.ExcelAppHwnd)
        End Try
    End Sub
    Public Sub Excel_SheetSelectionChange(ByVal sh As Object, ByVal target As Object)
        Dim ex As Exception
        Try
            '随时发生:主要是批量更新的时候禁止
            If g_oOperator Is Nothing OrElse g_oOperator.IsPassEvent Then Exit Sub


            ' Unlike SheetChange, there is no case-book check before SelectionChanged.
            Call SelectionChanged(target, False)

        Catch ex
            Call EchoError(ex, -1352, "SheetSelectionChange", AppInstance.ExcelAppHwnd)
        End Try
    End Sub
    Public Sub Excel_WorkbookActivate(ByVal wb As Object)
        Dim ex As Exception
        Try
            '切换案卷中不发生
            If g_oOperator Is Nothing OrElse g_oOperator.IsPassEvent OrElse m_bActiveBookEventStop Then Exit Sub

            Call ActiveBookWithObj_(wb, False)

        Catch ex
            Call EchoError(ex, -1352, "WorkbookActivate", AppInstance.ExcelAppHwnd)
        End Try
    End Sub
    Public Sub Excel_WorkbookBeforeClose(ByVal wb As Object, ByRef cancel As Boolean)
        Dim bIsCaseBook As Boolean
        Dim fileName As String
        Dim ex As Exception
        '这个地方要刷新下 将新增的隐藏第一行 的保护去掉 不然报错
        Try
            '切换案卷中不发生
            If g_oOperator Is Nothing OrElse g_oOperator.IsPassEvent Then Exit Sub

            '是否主动关闭
            If g_oOperator.PassClose Then
                Exit Sub
            End If
            '比较私有格式
            If wb Is Nothing Then Exit Sub
            bIsCaseBook = False


            fileName = wb.FullName
            ' Only books registered through FileInBooks are intercepted; any other book closes
            ' normally.
            bIsCaseBook = FileInBooks(fileName)
            If Not bIsCaseBook Then
                Exit Sub
            End If
            g_oOperator.screenRefresh(True)

            ' Excel's own close is cancelled; the book is saved or closed through
            ' OnWorkbookBeforeClose instead.
            cancel = True
            Call OnWorkbookBeforeClose(wb.Saved, fileName)

        Catch ex
            Call EchoError(ex, -1383, "Excel_WorkbookBeforeClose", AppInstance.ExcelAppHwnd)
        End Try
    End Sub
    Private Sub OnWorkbookBeforeClose(ByVal wbSaved As Boolean, ByVal fileName As String)
        ' An unsaved book goes through OnClose, which calls BookSave_ in close mode; a saved book
        ' is closed directly and AfterClose runs.
        If Not wbSaved Then '有过修改
            Call OnClose(fileName)
        Else
            Call g_oOperator.CloseBook(False, False, "")
            Call AfterClose(fileName)
        End If
    End Sub
    Public Sub Excel_WorkbookBeforeSave(ByVal wb As Object, ByVal saveAsUI As Boolean, ByRef cancel As Boolean)
        Dim ex As Exception

        Try
            '打开的过程中不发生:先出来
            If g_oOperator Is Nothing OrElse g_oOperator.IsPassEvent Then Exit Sub

            ' A save already cancelled by an earlier handler is left alone.
            If cancel Then
                Exit Sub
            End If

            If wb Is Nothing Then Exit Sub
            '另存、案卷本禁止、非案卷本通过事件拦截另存为操作
            If saveAsUI AndAlso g_oOperator.IsEqualOrGreaterExcel2013 AndAlso m_oActBook IsNot Nothing AndAlso m_oActBook.BookType = CESEnum_BookType.BkCase Then
                cancel = True
                Exit Sub
            End If
            '07sr的另存为不会触发BeforeSave事件，因此放到opensave事件下处理

            If Not g_oOperator.IsEqualOrGreaterExcel2013 AndAlso m_oActBook IsNot Nothing AndAlso m_oActBook.BookType = CESEnum_BookType.BkCase Then
                cancel = True

            End If
            OnSave(wb.FullName, cancel)

        Catch ex
            Call EchoError(ex, -1391, "WorkbookBeforeSave", AppInstance.ExcelAppHwnd)
        End Try
    End Sub

    '结束文件操作
    Public Sub OnClose(ByVal fileName As String)
        ' True selects close mode; OnSave passes False and the caller's cancel flag.
        Call BookSave_(fileName, True, False)
    End Sub

    Public Sub OnSave(ByVal fileName As String, ByRef cancel As Boolean)
        Call BookSave_(fileName, False, cancel)
    End Sub


    '激活活动文档
    Private Sub ActiveActBook(Optional ByVal onOpening As Boolean = False)
        Try
            ' With no workbooks open, Nothing is passed on, which clears the active book; errors
            ' here are ignored.
            If g_oOperator.WorkbooksCount > 0 Then
                Call ActiveBookWithObj_(g_oOperator.ActiveWorkbook, onOpening)
            Else
                Call ActiveBookWithObj_(Nothing, onOpening)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ActiveBookWithObj_(ByVal wb As Object, ByVal onOpening As Boolean)
        Dim sFullName As String
        Dim sName As String
        sFullName = ""
        sName = ""
        ' A missing workbook gives empty names, which ActiveBook_ treats as no active book.
        If Not wb Is Nothing Then
            sFullName = wb.FullName
            sName = wb.Name
        End If
        Call ActiveBook_(sFullName, sName, onOpening)
    End Sub

    Public Sub OnWorkbookActivate(ByVal fileName As String, ByVal name As String)
        ' This string-based entry honours m_bActiveBookEventStop like the Excel event does.
        If m_bActiveBookEventStop Then Exit Sub
        Call ActiveBook_(fileName, name, False)
    End Sub

    Private Sub ActiveBook_(ByVal fileName As String, Optional ByVal name As String = "", Optional ByVal onOpening As Boolean = False)
        ' An empty or unregistered name leaves m_oActBook as Nothing, and the UI is set up for a
        ' general book.
        If Not String.IsNullOrEmpty(fileName) AndAlso m_oBooks.Exists(fileName) Then
            m_oActBook = Me.m_oBooks.Item(fileName)
        Else
            m_oActBook = Nothing
        End If

        Dim bType As CESEnum_BookType
        bType = CESEnum_BookType.BkGeneral
        If Not m_oActBook Is Nothing Then
            bType = m_oActBook.BookType
        End If
        ' Menus are set first, then the operator's book type, then the UI options for headings,
        ' gridlines and edit box.
        Call DealMenu(bType)

        Call g_oOperator.activeBook(bType)

        Call g_oOperator.AdjustUi_(Me.HideHead, Me.HideGridline, Me.HideEditBox)

        ' The selection refresh is skipped while a book is being opened.
        If bType = CESEnum_BookType.BkCase AndAlso onOpening = False Then
            Call SelectionChangedOnOpen()
        End If

    End Sub

    '转批量更新 预览状态使用 - 允许打印

    Private Sub DealMenuPrint()
        Dim c As Boolean
        ' The FillPrint menu item is enabled or disabled from CanPrint before the operator updates
        ' its print menu.
        c = CanPrint()
        Call g_oOperator.CustomUIMenuState(CESEnum_MenuPara.FillPrint, c)

        Call g_oOperator.dealMenuPrint()

    End Sub


End Class
