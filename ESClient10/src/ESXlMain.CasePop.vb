' Runs the popup actions for the active field of a case workbook: tree and list pickers, signature
' capture, ID card reading, OCR of invoice images, and attaching pictures or links. Each popup
' routine first returns unless the active book is a case book, then takes the active field and
' table from it. It sets m_bShowDialog while a dialog is open and writes the chosen values back
' through XlCaseBook.FillFld. The popup routines route errors to a label that reports them through
' ErrorControl.EchoError and then resumes at a cleanup label that clears m_bShowDialog. File
' choosing runs on a separate STA thread, and ExitExcelEditMode_ commits any pending cell edit by
' sending Ctrl+Enter to the spreadsheet grid window.
Imports System.Runtime.InteropServices
Imports ClApi
Imports ClApi.Col
Imports CLDBAccess
Imports CommAccess
Imports ESBasic
Imports ESDj.ClDjApi
Imports ESDS.ClDl
Imports ESDS.ClDl.ErrControl
Imports ESDS.ClDl.Storage
Imports ESSD.ClSsApi
Imports ESTY.ClTy.Constants
Imports ESTY.ClTy.Interface
Imports System.Runtime.InteropServices.Marshal
Imports System.Threading
Imports System.Windows.Forms
Imports ESFpCore

Partial Public Class ESXlMain

#Region "CasePop"
    ''' <summary>
    ''' Shows a tree picker for the active field and fills that field with the chosen node ids. A
    ''' non-empty stdName takes the place of the field's own standard name for this popup.
    ''' </summary>
    Private Sub CasePopTree_(Optional ByVal stdName As String = "")
        If m_oActBook IsNot Nothing Then
            If m_oActBook.BookType <> CESEnum_BookType.BkCase Then
                Return
            End If
        Else
            Return
        End If

        Dim oBkC As XlCaseBook
        oBkC = m_oActBook
        ' Any error from here jumps to L8, which reports it and resumes at L7, so m_bShowDialog is
        ' reset on failure as well as on success.
        On Error GoTo L8
        Dim sOp As String
        Dim oTab As XlTable
        Dim oFld As XlField
        sOp = g_oOperator.value2

        Dim sTreeId As String
        Dim sRepVar As String
        Dim oStd As ESStdTree
        oFld = oBkC.ActF
        oTab = oBkC.ActT

        Dim sSTD As String

        If Len(stdName) > 0 Then
            sSTD = stdName
        Else
            sSTD = oFld.stdName
        End If

        ' With neither an override nor a standard name on the field, there is no tree to show.
        If Len(sSTD) = 0 Then
            Return
        End If

        ' The tree is loaded again when nothing is cached or the requested name differs from the
        ' field's name; otherwise the cached object is reused. VB's Or evaluates both operands
        ' here.
        If oFld.stdObject Is Nothing Or sSTD <> oFld.stdName Then
            oStd = SimpleQry.GetTree(sSTD)

            ' With an override and UseTreeObj on, stdName keeps its old value while stdObject gets
            ' the override tree, so the next call with the field's own name sees a mismatch and
            ' reloads.
            If stdName = "" Or Not g_oUserOpt.UseTreeObj Then
                If oFld.stdName <> sSTD Then
                    oFld.stdName = sSTD
                End If
            End If
            oFld.stdObject = oStd
        Else
            oStd = oFld.stdObject
        End If


        ' Filter handling runs only for trees whose data source type is 1 and only when the field
        ' has a filter. The spec is pushed into the tree, and its report variables are resolved
        ' against the active range.
        If oStd.Ds.DsType = 1 Then
            If Len(oFld.StdFilter) > 0 Then
                Dim sExp As String
                sExp = oFld.StdFilterSpec

                oStd.ExpSpec = sExp

                sRepVar = oBkC.RuleAgent.getRepVar(sExp)

                Dim bFilter As Boolean
                ' bFilter keeps its default of False for vRecord tables. Other styles take the
                ' per-standard FilterNoMatch flag when a standard list exists, else the field's
                ' own flag.
                If oTab.Style <> CESEnum_TabStyle.TbStyle_vRecord Then
                    If oFld.m_oFldStdList IsNot Nothing Then
                        Dim oRtFldStd As ESRtFldStd
                        oRtFldStd = oFld.m_oFldStdList.ItemById(oStd.Id)
                        bFilter = Not oRtFldStd.FilterNoMatch '过滤标准
                    Else
                        bFilter = Not oFld.filterNoMatch
                    End If
                End If

                oBkC.Rule_GetRepVar(sRepVar, oTab.TabId, bFilter, oBkC.ActiveRng, True) '获取环境变量
            End If
        End If

        sTreeId = ""
        m_bShowDialog = True
        ' sTreeId is filled by the dialog. A False result skips the fill and goes straight to
        ' cleanup.
        If Not EsXlUI.CMControl.PopTree(oBkC.RtId, sOp, oFld.treeRtnType, g_oEMnew.localConn, oStd, sTreeId, oFld.TreeSeparateFill, oFld.multiSel, oBkC.KK, oFld.CheckDescendant, oFld.StdMia, oFld.SortByNode) Then
            GoTo L7 '回车选择
        End If

        Dim ss() As String
        ss = Nothing
        ' A single selection is split on "-^-", so "A-^-B" gives {"A","B"}. Only a multi-select,
        ' separate-fill field whose result contains the tree's SplitChar, in a table that is
        ' neither hList nor vRecord, is split on SplitChar for level-by-level filling.
        If Not oFld.multiSel OrElse Not (oFld.TreeSeparateFill AndAlso InStr(sTreeId, oStd.SplitChar) > 0) OrElse oTab.Style = CESEnum_TabStyle.TbStyle_hList OrElse oTab.Style = CESEnum_TabStyle.TbStyle_vRecord Then
            ss = Split(sTreeId, "-^-")
        Else
            ss = Split(sTreeId, oStd.SplitChar) '分级填充
        End If

        oBkC.FillFld("F" & oFld.fldId, ss, "", 0, "", "", False)
        '----------------------------------------------------
L7:
        ' Cleanup shared by the normal path, the cancel path and the error path; Resume Next keeps
        ' it from raising a second error.
        On Error Resume Next
        m_bShowDialog = False
        Return
L8:
        ErrorControl.EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, "popup tree", True, False)
        Resume L7
    End Sub

    ''' <summary>
    ''' Shows a list picker for the active field. The two-dimensional result vv is written into the
    ''' fields mapped by the field's ListFill string.
    ''' </summary>
    Private Sub CasePopList_(Optional ByVal stdName As String = "")
        If m_oActBook IsNot Nothing Then
            If m_oActBook.BookType <> CESEnum_BookType.BkCase Then
                Return
            End If
        Else
            Return
        End If

        Dim i As Integer, j As Integer
        Dim ss() As String, s() As String
        Dim vv(,) As String

        Dim oBkC As XlCaseBook
        oBkC = m_oActBook
        On Error GoTo L2
        Dim oStdlist As ESStdList
        Dim oStdRepo As ESStdListRepo
        Dim oTab As XlTable
        Dim oFld As XlField
        Dim sOp As String
        sOp = g_oOperator.value2
        oFld = oBkC.ActF
        oTab = oBkC.ActT

        Dim sSTD As String

        If Len(stdName) > 0 Then
            sSTD = stdName
        Else
            sSTD = oFld.stdName
        End If

        If Len(sSTD) = 0 Then
            Return
        End If

        oStdRepo = New ESStdListRepo
        ' Same cache test as the tree popup. A missing list raises the repository's own error,
        ' while a list with Id 0 ends the popup without a message.
        If oFld.stdObject Is Nothing Or sSTD <> oFld.stdName Then
            oStdlist = New ESStdList
            oStdRepo.Connect(g_newConnState, "", "")
            oStdlist = oStdRepo.GetOne(sSTD)

            If oStdlist Is Nothing Then
                Err.Raise(oStdRepo.ErrNumber, , oStdRepo.ErrDescription)
            End If

            If oStdlist.Id = 0 Then
                Return
            End If

            ' Switching to a different list drops the old column mapping, because its list field
            ' ids belong to the previous list.
            If oFld.stdName <> sSTD Then
                oFld.ListFill = ""
            End If

            ' Unlike the tree popup, the list object is cached on the field only in the branch
            ' where the field's name is also updated.
            If stdName = "" Or Not g_oUserOpt.UseTreeObj Then
                If oFld.stdName <> sSTD Then
                    oFld.stdName = sSTD
                End If
                oFld.stdObject = oStdlist
            End If
        Else
            oStdlist = oFld.stdObject
        End If

        Dim sReptVar As String
        Dim sListGrpSpec As String
        Dim sListExpSpec As String
        Dim bFilter As Boolean
        ' With a field filter, the field's expression and group specs are used after resolving
        ' report variables. Without one, the list's own ExpSpec and GrpSpec apply.
        If Len(oFld.StdFilter) > 0 Then
            sListExpSpec = oFld.StdFilterSpec
            sListGrpSpec = oFld.listGrpSpec

            sReptVar = oBkC.RuleAgent.getRepVar(sListExpSpec)

            If oTab.Style <> CESEnum_TabStyle.TbStyle_vRecord Then
                If oFld.m_oFldStdList IsNot Nothing Then
                    Dim oRtFldStd As ESRtFldStd
                    oRtFldStd = oFld.m_oFldStdList.ItemById(oStdlist.Id)
                    bFilter = Not oRtFldStd.FilterNoMatch
                Else
                    bFilter = Not oFld.filterNoMatch
                End If
            End If
            oBkC.Rule_GetRepVar(sReptVar, oTab.TabId, bFilter, oBkC.ActiveRng, True) '获取环境变量
        Else
            sListExpSpec = oStdlist.ExpSpec
            sListGrpSpec = oStdlist.GrpSpec
        End If

        Dim sListFill As String
        sListFill = oFld.ListFill

        Dim sStdOutputAll As String
        sStdOutputAll = ""
        ' ListFill holds comma-separated entries of the form "listFld[:flag]->targetFld", for
        ' example "name:1->12,code->13". An entry is kept only when its list field exists and its
        ' target field is in the active table with Status set. The list field ids of kept entries
        ' also go into sStdOutputAll.
        If Len(sListFill) > 0 Then
            '返回文本优先
            s = Split(sListFill, ",")
            sListFill = ""
            For i = 0 To UBound(s)
                ss = Split(s(i), "->")
                Dim sLeft() As String
                sLeft = Split(ss(0), ":")

                Dim oFldStd As CESType_ListFld
                Dim oRtn As XlField
                Dim bCondition As Boolean

                oFldStd = oStdlist.ListFld(sLeft(0))
                oRtn = oTab("F" & ss(1))

                bCondition = Not (oFldStd Is Nothing) AndAlso Not (oRtn Is Nothing) AndAlso oRtn.Status

                If bCondition Then
                    PubFunc.AppItemToList(s(i), sListFill, ",", False)
                    PubFunc.AppItemToList(sLeft(0), sStdOutputAll, ",", True)
                End If
            Next
        End If
        ' When no mapping is left, the first list field marked IsReturnText is mapped to the
        ' active field, else list field 0. For example, return-text field 5 and active field 9
        ' give "5->9".
        If Len(sListFill) = 0 Then
            For j = 1 To oStdlist.CountListFld
                If oStdlist.ListFld(j - 1).IsReturnText Then
                    sListFill = oStdlist.ListFld(j - 1).FldId & "->" & oFld.FldId
                    Exit For
                End If
            Next

            If Len(sListFill) = 0 Then
                sListFill = oStdlist.ListFld(0).FldId & "->" & oFld.FldId
            End If

            sStdOutputAll = sListFill
        End If

        oFld.ListFill = sListFill
        vv = Nothing
        Dim bMergeFill As Boolean
        ' These display options come from the field's per-standard entry, looked up by the list's
        ' Id.
        bMergeFill = oFld.m_oFldStdList.ItemById(oStdlist.Id).MergeFill

        Dim separatorChar As String
        separatorChar = oFld.m_oFldStdList.ItemById(oStdlist.Id).SeparatorChar
        ' An empty separator falls back to a comma.
        If String.IsNullOrEmpty(separatorChar) Then
            separatorChar = ","
        End If

        Dim bLimitExpand As Boolean
        bLimitExpand = oFld.m_oFldStdList.ItemById(oStdlist.Id).LimitExpand

        Dim iMaxFillNum As Integer
        ' -1 means no limit on the number of rows filled; the book's maximum applies only when
        ' LimitExpand is set.
        iMaxFillNum = IIf(bLimitExpand, oBkC.GetMaxFillNum(), -1)

        Dim bDropdownMode As Boolean
        bDropdownMode = oFld.m_oFldStdList.ItemById(oStdlist.Id).DropdownMode

        m_bShowDialog = True
        ' Dropdown mode places the list over the active cell's rectangle. PopIco.IsDlgShowing is
        ' cleared on both the cancel path and the normal path.
        If bDropdownMode Then
            Dim iPos As modAddin.RECT = g_oOperator.GetActCellPos()
            PopIco.IsDlgShowing = True
            If Not EsXlUI.CMControl.PopListDropdown(iPos.Left, iPos.Top, iPos.Right - iPos.Left, iPos.Bottom - iPos.Top,
                                                    oBkC.RtId, oBkC.KK, sOp, sListExpSpec, sStdOutputAll, oFld.multiSel, sListGrpSpec, g_oEMnew.localConn, oStdlist, vv, CInt(oFld.m_oFldStdList.ItemById(oStdlist.Id).DistinctFromSelf), iMaxFillNum, bMergeFill, separatorChar) Then
                PopIco.IsDlgShowing = False
                GoTo L1 '回车选择
            End If
            PopIco.IsDlgShowing = False
        Else
            If Not EsXlUI.CMControl.PopList(oBkC.RtId, oBkC.KK, sOp, sListExpSpec, sStdOutputAll, oFld.multiSel, sListGrpSpec, g_oEMnew.localConn, oStdlist, vv, CInt(oFld.m_oFldStdList.ItemById(oStdlist.Id).DistinctFromSelf), iMaxFillNum, bMergeFill, separatorChar) Then
                GoTo L1 '回车选择
            End If
        End If

        ' The dialog can return True with nothing chosen; vv being Nothing is treated the same as
        ' a cancel.
        If vv Is Nothing Then
            GoTo L1 '回车选择
        End If

        ' Runs synchronously, so the cell edit is committed before the values are written.
        ExitExcelEditMode_()

        Dim sFldList As String, sDeFldList As String
        sFldList = ""
        sDeFldList = ""
        Dim idx As Integer
        ' Re-reads the mapping saved above. Each target "F<id>" goes into sFldList, and targets
        ' whose left side carries the flag 1 also go into sDeFldList. For example, "code:1->13"
        ' adds F13 to both lists.
        s = Split(oFld.ListFill, ",")
        For idx = 0 To UBound(s)
            ss = Split(s(idx), "->")
            PubFunc.AppItemToList("F" & ss(1), sFldList, ",", False)
            Dim sLeft() As String = Split(ss(0), ":")
            If UBound(sLeft) = 1 Then
                If sLeft(1) = 1 Then
                    PubFunc.AppItemToList("F" & ss(1), sDeFldList, ",", False)
                End If
            End If
        Next
        oBkC.FillFld(sFldList, vv, sDeFldList, 0, "", "", False)
        '----------------------------------------------------
L1:
        On Error Resume Next
        m_bShowDialog = False
        Return
L2:
        ErrorControl.EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, "popup list", True, False)
        Resume L1
    End Sub

    ''' <summary>
    ''' Opens the signature dialog using the sign settings of the field's first standard entry.
    ''' iCount starts at -1 and is used only if the dialog sets it to zero or more.
    ''' </summary>
    Private Sub CasePopSign_() '--签批
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then
            Return
        End If

        Dim vv As Array
        Dim iCount As Integer

        Dim obkc As XlCaseBook
        obkc = m_oActBook
        On Error GoTo L1

        Dim oTab As XlTable
        Dim oFld As XlField
        Dim sOp As String
        Dim signResult As String
        Dim personInfo As String
        sOp = g_oOperator.value2

        oFld = obkc.ActF
        oTab = obkc.ActT

        m_bShowDialog = True
        iCount = -1
        If Not EsXlUI.CMControl.PopSign(oFld.m_oFldStdList(0).FldSign.UseSignPad, oFld.m_oFldStdList(0).FldSign.UseHW, iCount, signResult, personInfo) Then GoTo L0

        ' Stores the signature content first, then fills the field with the one-element result
        ' together with signResult and personInfo.
        If iCount >= 0 Then
            obkc.SetSignContent(oFld.fldId, obkc.RtId, oTab.TabId, iCount)

            Dim vvSign(0) As String
            vvSign(0) = signResult
            vv = vvSign
            obkc.FillFld("F" & oFld.fldId, vv, "", oFld.fldId, signResult, personInfo, False)
        End If
L0:

        On Error Resume Next
        m_bShowDialog = False
        Return
L1:
        ErrorControl.EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, "popupSign", True, False)
        Resume L0
    End Sub

    ''' <summary>
    ''' Reads an ID card through a dialog and spreads the values over the field's first eleven
    ''' binding slots.
    ''' </summary>
    Private Sub CasePopInfoCollection_()
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then
            Return
        End If

        Dim vv(,) As String

        Dim oBkC As XlCaseBook
        oBkC = m_oActBook
        On Error GoTo L3

        Dim oTab As XlTable
        Dim oFld As XlField
        Dim sOp As String
        sOp = g_oOperator.value2

        oFld = oBkC.ActF
        oTab = oBkC.ActT

        Dim hash As New Hashtable()
        Dim sCur As String

        m_bShowDialog = True

        sCur = g_newConnState.loginInfo.workDir
        ' Drops the last five characters of the work directory to form the path given to the
        ' reader. A path shorter than five characters raises an error, which is handled at L3.
        sCur = sCur.Substring(0, sCur.Length - 5)

        If Not EsXlUI.CMControl.PopIdCardReader(sCur, hash) Then
            GoTo L2
        Else
            ' An empty result, or an empty value under key 1, is treated as no card read and skips
            ' the fill.
            If hash Is Nothing OrElse hash.Count = 0 Then
                GoTo L2
            End If

            If hash.Item(1) = "" Then
                GoTo L2
            End If
        End If

        Dim sFldList As String
        sFldList = ""

        Dim totalbindings As Integer
        totalbindings = -1
        ' Counts the bound slots among 0 to 9. totalbindings ends at that count minus one, which
        ' is the upper bound ReDim needs.
        For index As Integer = 0 To 9
            If oFld.m_oFldIdBinds.Item(index).BindRtfId <> 0 Then
                totalbindings = totalbindings + 1
            End If
        Next
        vv = Nothing
        ReDim vv(totalbindings, 0)
        Dim countindex As Integer = 0
        For index As Integer = 0 To 9
            If oFld.m_oFldIdBinds.Item(index).BindRtfId <> 0 Then
                PubFunc.AppItemToList("F" & oFld.m_oFldIdBinds.Item(index).BindRtfId, sFldList, ",", False)
                ' Reader value n goes to binding slot n, so the hashtable keys line up with the
                ' slot indexes.
                vv(countindex, 0) = hash(index)
                countindex = countindex + 1
            End If
        Next

        ' Slot 10 is the photo binding. Its file name joins the unpadded time parts and ends in
        ' "zp.bmp", so a time of 9:05:07 contributes "957". The value under key 10 is passed along
        ' with that name.
        If oFld.m_oFldIdBinds.Item(10).BindRtfId <> 0 Then
            Dim time As DateTime
            time = DateTime.Now
            Dim filePath As String
            filePath = String.Concat(New String() {time.Year.ToString, time.Month.ToString, time.Day.ToString, time.Hour.ToString, time.Minute.ToString, time.Second.ToString, "zp.bmp"})

            oBkC.FillFld(sFldList, vv, "", oFld.m_oFldIdBinds.Item(10).BindRtfId, filePath, hash(10), False)
        Else
            oBkC.FillFld(sFldList, vv, "", 0, "", "", False)
        End If

L2:

        On Error Resume Next
        m_bShowDialog = False
        Return
L3:
        ErrorControl.EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, "popup list", True, False)
        Resume L2
    End Sub

    ''' <summary>
    ''' Inserts a chosen image or PDF into the active picture field, sends the file to cloud OCR
    ''' using the OCR standard StdName, and fills bound fields from the recognised values. Detail
    ''' lines are filled row by row when there are 51 bindings.
    ''' </summary>
    Private Sub CasePopOCR_(ByVal StdName As String)
        On Error GoTo L2
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then
            Exit Sub
        End If

        Dim obkc As XlCaseBook
        obkc = m_oActBook

        Dim sap As ESHome
        Dim sapRepo As ESHomeRepo
        Dim OCRstd As ESStdOCR
        Dim OCRstdRepo As ESStdOCRRepo

        Dim bTable As XlTable
        Dim bField As XlField
        Dim FileSizeLimit As String
        Dim FileExtLimit As String
        Dim FilePath As String
        Dim isPDF As Boolean
        Dim tmpFields As String
        Dim hasDetail As Boolean
        FileSizeLimit = obkc.ActF.FileSizeLimit
        Dim sOpr As String
        sOpr = g_oOperator.value2

        bField = obkc.ActF
        bTable = obkc.ActT

        sapRepo = New ESHomeRepo
        sapRepo.Connect(g_newConnState, "", "")
        sap = sapRepo.GetOne(True, False)

        Dim TencentID As String
        Dim TencentKey As String
        ' Both credentials come from the system settings record, and either one being empty raises
        ' before any file is chosen.
        TencentID = sap.TencentCloudId
        TencentKey = sap.TencentCloudKey

        If TencentID = "" Or TencentKey = "" Then
            Err.Raise(-1, "R85209", "请在系统管理当中设置腾讯云密钥。")
        End If

        OCRstdRepo = New ESStdOCRRepo
        OCRstd = New ESStdOCR
        OCRstdRepo.Connect(g_newConnState, "", "")

        OCRstd = OCRstdRepo.GetOne(StdName)

        FileExtLimit = "jpg,jpeg,png,pdf"

        m_bShowDialog = True
        ' m_bShowDialog is set only while the file dialog is open. An empty path ends the routine
        ' before anything is inserted.
        FilePath = ShowForm_SelectFile(FileExtLimit)
        m_bShowDialog = False

        If Len(FilePath) = 0 Then
            Exit Sub '-->
        End If

        isPDF = FilePath.ToLower().EndsWith("pdf")
        Dim pdfToPNGFileP As String
        pdfToPNGFileP = ""
        '处理pdf文件
        If isPDF Then
            PubFunc.PdfToJPG(FilePath, DBHelper.GetKKWkDir(g_newConnState, obkc.KK) & "\", pdfToPNGFileP, 1, 1)
            obkc.AddPictureOrLink(pdfToPNGFileP, CESEnum_PicOrLink.PL_PICTURE, FileSizeLimit, bField.AutoCompress)
        Else
            obkc.AddPictureOrLink(FilePath, CESEnum_PicOrLink.PL_PICTURE, FileSizeLimit, bField.AutoCompress)
        End If

        PicFldMenuChange()

        Select Case OCRstd.OCRType
            Case CESEnum_OCRType.Standard '识别标准增值税发票
                Dim vatReader As VatInvoiceOCRHelper
                vatReader = New VatInvoiceOCRHelper(TencentID, TencentKey)
                Dim vatResult As OCRInfo
                vatResult = vatReader.ReadVatInvoiceOCR(FilePath, isPDF, 1)
                If vatResult.Error <> "" Then
                    Err.Raise(-1, , vatResult.Error)
                End If

                Dim totalbindings As Integer
                totalbindings = -1
                ' Counts bound slots among 0 to 41 to size the header array. The fill loop below
                ' walks all bindings, though, and keeps only type-0 bindings whose part name is in
                ' the result.
                For index As Integer = 0 To 41 '//前四十一个保留
                    If bField.m_oFldIdBinds.Item(index).BindRtfId <> 0 Then
                        totalbindings = totalbindings + 1
                    End If
                Next
                Dim vv0(,) As String
                vv0 = Nothing
                ReDim vv0(totalbindings, 0)
                Dim countindex As Integer = 0
                For index As Integer = 0 To bField.m_oFldIdBinds.Count - 1
                    Dim pBind As ESRtFldStd_BindTo
                    pBind = bField.m_oFldIdBinds.Item(index)
                    Dim partName As String
                    ' Binding slots and OCRstd.ResultParts share one index, so slot n always reads
                    ' part n.
                    partName = OCRstd.ResultParts(index).PartName
                    If pBind.BindRtfId <> 0 And pBind.OCRPartType = 0 And vatResult.Infos.ContainsKey(partName) Then
                        PubFunc.AppItemToList("F" & pBind.BindRtfId, tmpFields, ",", False)
                        vv0(countindex, 0) = vatResult.Infos(partName)
                        countindex = countindex + 1
                    End If
                    pBind = Nothing
                Next
                obkc.FillFld(tmpFields, vv0, "", 0, "", "", False)

                '最后十个是列表部分的绑定，如果最后十个真的有绑定，那么启动多行填充
                If (bField.m_oFldIdBinds.Count = 51) Then
                    Dim totalbindings1 As Integer
                    totalbindings1 = -1
                    Dim vv1(,) As String
                    vv1 = Nothing
                    For index As Integer = 0 To 50
                        If bField.m_oFldIdBinds.Item(index).BindRtfId <> 0 And bField.m_oFldIdBinds.Item(index).OCRPartType = 1 Then
                            totalbindings1 = totalbindings1 + 1
                        End If
                    Next
                    ReDim vv1(totalbindings1, vatResult.Items.Count - 1)

                    Dim count1 As Integer = 0
                    tmpFields = ""
                    For Each obj In vatResult.Items
                        ' The row index restarts for each item, so every column is written from
                        ' row 0 down.
                        countindex = 0 '//将务必清零
                        For index As Integer = 0 To 50
                            Dim pBind As ESRtFldStd_BindTo
                            pBind = bField.m_oFldIdBinds.Item(index)
                            Dim partName As String
                            partName = OCRstd.ResultParts(index).PartName
                            If pBind.BindRtfId <> 0 And pBind.OCRPartType = 1 Then
                                hasDetail = True
                                PubFunc.AppItemToList("F" & pBind.BindRtfId, tmpFields, ",", False)
                                ' Each item value is read by reflection from the item's property
                                ' named after the part.
                                vv1(countindex, count1) = obj.GetType().GetProperty(partName).GetValue(obj, Nothing).ToString()

                                countindex = countindex + 1
                            End If
                            pBind = Nothing
                        Next
                        count1 = count1 + 1
                    Next


                    ' FillFld is called with the active table switched to the first table that
                    ' holds any of the detail fields, using its first field.
                    Dim bindOK As Boolean
                    bindOK = False
                    If hasDetail Then
                        For Each table As XlTable In obkc.XlTables
                            For Each fld In tmpFields.Split(","c)
                                If table.FldsList.Contains(fld) Then
                                    bindOK = True
                                    obkc.ActT = table
                                    obkc.ActF = table(1)
                                    Exit For
                                End If
                            Next
                            If bindOK Then
                                Exit For
                            End If
                        Next
                        If bindOK Then
                            ' The fill error is captured so the original active table and field
                            ' are restored before the error is raised again to L2.
                            On Error Resume Next
                            Err.Clear()
                            obkc.FillFld(tmpFields, vv1, "", 0, "", "", True)
                            Dim iFillErr As Integer = Err.Number
                            Dim sFillSrc As String = Err.Source
                            Dim sFillDesc As String = Err.Description
                            obkc.ActT = bTable
                            obkc.ActF = bField
                            On Error GoTo L2
                            If iFillErr <> 0 Then
                                Err.Raise(iFillErr, sFillSrc, sFillDesc)
                            End If
                        End If
                    End If
                End If
        End Select

        ' Runs only when the routine gets this far. Early exits and error paths skip the automatic
        ' save.
        AutoSaveAfterFill()
L0:

        On Error Resume Next
        m_bShowDialog = False
        Return
L2:
        ErrorControl.EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, "OCR", True, False)
        Resume L0
    End Sub
#End Region

    ''' <summary>
    ''' Finds the XLDESK child of the application window, then its EXCEL6 grid window, and brings
    ''' that grid to the foreground.
    ''' </summary>
    Private Sub SetForegroundWindowForWPS()
        Dim hWnd = AppInstance.ExcelAppHwnd
        Dim xlHwnd = NativeMethods.FindWindowEx(hWnd, 0, "XLDESK", Nothing)
        Dim cHwnd = NativeMethods.FindWindowEx(xlHwnd, 0, "EXCEL6", Nothing)
        NativeMethods.SetForegroundWindow(cHwnd)
    End Sub

    ''' <summary>
    ''' Fire-and-forget version of ExitExcelEditMode_, run through the delegate's BeginInvoke so the
    ''' caller does not wait.
    ''' </summary>
    Private Sub ExitExcelEditMode()
        Dim bb As New PubDelegate.dl_0(AddressOf ExitExcelEditMode_)
        bb.BeginInvoke(Nothing, Nothing)
    End Sub

    Private Sub ExitExcelEditMode_()
        Try
            If g_oOperator Is Nothing Then Return
            Dim count = 0
            ' Sends Ctrl+Enter to the grid at most ten times, 200 ms apart, which gives up after
            ' about two seconds. Exceptions are swallowed on each attempt and around the whole
            ' loop.
            Do While g_oOperator.InEditMode() AndAlso count < 10
                count += 1
                Try
                    Dim hWnd = AppInstance.ExcelAppHwnd
                    Dim xlHwnd = NativeMethods.FindWindowEx(hWnd, 0, "XLDESK", Nothing)
                    Dim cHwnd = NativeMethods.FindWindowEx(xlHwnd, 0, "EXCEL6", Nothing)
                    NativeMethods.SetForegroundWindow(cHwnd)
                    SendKeys.SendWait("^{ENTER}")
                    Thread.Sleep(200)
                Catch ex As Exception

                End Try
            Loop
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Inserts a chosen picture into the active field and then saves automatically. With no
    ''' extension list on the field, a broad set of image formats is offered.
    ''' </summary>
    Private Sub CaseAddPic_()
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then Return
        Dim obkc As XlCaseBook
        obkc = m_oActBook
        Dim sFilePath As String
        Dim sLimit As String
        Dim sExt As String

        sExt = obkc.ActF.FileExt
        sLimit = obkc.ActF.FileSizeLimit
        If sExt = "" Then
            sExt = "jpg,bmp,gif,jpeg,png," & "emf,wmf,jfif,dib,rle,bmz,gfa,emz,wmz,pcz,pct,pict,cdr,cgm,eps,wpg,pcd,pcx,mix,tif,tiff,fpx"
        End If

        m_bShowDialog = True
        sFilePath = ShowForm_SelectFile(sExt)
        m_bShowDialog = False
        If Len(sFilePath) = 0 Then Exit Sub

        obkc.AddPictureOrLink(sFilePath,
                              CESEnum_PicOrLink.PL_PICTURE,
                              sLimit,
                              obkc.ActF.AutoCompress)
        PicFldMenuChange()

        AutoSaveAfterFill()
    End Sub

    ''' <summary>
    ''' Multi-file fields are handed to CaseMultiFile. Otherwise the chosen files are attached as
    ''' links.
    ''' </summary>
    Private Sub CaseAddLink_()
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then Return

        Dim obkc As XlCaseBook
        obkc = m_oActBook
        If obkc.ActF.IsMulti Then
            CaseMultiFile(True, True)
            Exit Sub
        End If

        Dim sFilePath As String
        Dim sLimit As String
        Dim sExt As String

        sExt = obkc.ActF.FileExt
        sLimit = obkc.ActF.FileSizeLimit

        m_bShowDialog = True
        sFilePath = ShowForm_SelectFile(sExt)
        m_bShowDialog = False
        If Len(sFilePath) = 0 Then Exit Sub

        ' The dialog returns several paths joined by "|". Every path is checked before any link is
        ' added, and this routine has no error handler, so the exception goes to the caller.
        Dim fps() As String = sFilePath.Split("|"c)
        For i = 0 To fps.Length - 1
            If PubFunc.IsForbiddonUploadFile(fps(i)) Then
                Throw New Exception("forbidden file")
            End If
        Next

        obkc.AddPictureOrLink(sFilePath, CESEnum_PicOrLink.PL_LINK, sLimit, obkc.ActF.AutoCompress)
        AutoSaveAfterFill()
    End Sub

    ''' <summary>
    ''' File dialogs need an STA thread, so ShowForm_SelectFile_ runs on a new STA thread. Join
    ''' blocks until it ends, and the routine then returns whatever m_sFileName holds.
    ''' </summary>
    Private Function ShowForm_SelectFile(ByVal filter As String) As String
        Dim th As New Thread(AddressOf ShowForm_SelectFile_)
        th.SetApartmentState(ApartmentState.STA)
        th.Start(filter)
        th.Join()
        Return m_sFileName
    End Function

End Class
