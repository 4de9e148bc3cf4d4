' Connects Excel's COM add-in interfaces to a ConnectBase instance that does the actual work, and
' exposes that work to the ribbon and to VBA. Excel calls OnConnection, which publishes this
' object as the add-in's automation object, stores the Application in modAddin.m_oXl and starts
' ConnectBase. OnDisconnection tears everything down and forces garbage collection. The ribbon
' first fetches its XML from GetCustomUI and then calls the get… callbacks, which mostly read
' CustomUIState, and the …_Click callbacks, which forward to ConnectBase, most of them through
' g_oXlMain.Invoke. State shared across calls: m_bGetCustomUICalled is set by GetCustomUI and read
' by OnStartupComplete, the startup workbook fields are filled by OnStartupComplete and consumed
' by outerLogin, and m_oUIXml is loaded by GetCustomUI for getImage.
#Region "导入命名空间"
Imports Excel = Microsoft.Office.Interop.Excel
Imports Extensibility
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Text.RegularExpressions

#End Region


''' <summary>
''' The Guid and ProgId are the COM identity that Office registration uses to find and create the
''' add-in, so changing either detaches existing registrations. StandardOleMarshalObject makes
''' cross-apartment calls go through the standard OLE marshaler.
''' </summary>
<Guid("2A42F236-B075-4cfd-A0FC-1415DAE1E253"), ProgId("ESClient10.EsExcelAddIn")>
Public Class Connect
    Inherits StandardOleMarshalObject
    Implements Extensibility.IDTExtensibility2
    Implements IRibbonExtensibility

#Region "面向Com编程的私有变量"
    ''' <summary>
    ''' Parsed ribbon XML, set only by GetCustomUI and only when g_bIsWps is set; getImage searches
    ''' it, so it relies on GetCustomUI having loaded it first.
    ''' </summary>
    Private m_oUIXml As Xml.XmlDocument
    ''' <summary>
    ''' Ids of controls whose image has already been handed out once; getImage returns Nothing for
    ''' any id found here.
    ''' </summary>
    Private m_hRibbonImage As New HashSet(Of String)

    ''' <summary>
    ''' Becomes True at the end of OnConnection and False at the end of OnDisconnection; Connected
    ''' reports it.
    ''' </summary>
    Private _bConnected As Boolean = False
    Private m_oConnectBase As ConnectBase
    ''' <summary>
    ''' If the ribbon has already asked for its XML by the time startup completes, OnStartupComplete
    ''' skips its workbook workaround.
    ''' </summary>
    Private m_bGetCustomUICalled As Boolean = False
    ''' <summary>
    ''' Paired with m_oAddedBook: both are set only when OnStartupComplete creates a workbook, so
    ''' that outerLogin can close that one book exactly once.
    ''' </summary>
    Private m_bWorkBookAdded As Boolean = False
    Private m_oAddedBook As Excel.Workbook = Nothing
    Public Declare Function CoRegisterMessageFilter Lib "ole32.dll" _
       (ByVal lpMessageFilter As IMessageFilter, _
        ByVal lplpMessageFilter As IMessageFilter) As Integer

#End Region
#Region "面向Com编程的构造函数"


    ''' <summary>
    ''' ConnectBase exists from construction, before Excel calls OnConnection, so every forwarding
    ''' member below has a target until OnDisconnection sets it to Nothing.
    ''' </summary>
    Public Sub New()
        m_oConnectBase = New ConnectBase
    End Sub
#End Region
    ''' <summary>
    ''' Typed Object so VBA callers receive the result late-bound.
    ''' </summary>
    Public Function GetXlOperator() As Object
        GetXlOperator = Me.m_oConnectBase.GetXlOperator()
    End Function
#Region "面向Com编程的入口函数"
    ''' <summary>
    ''' Excel calls this before OnDisconnection, while workbooks are still reachable, so closeMe
    ''' runs with Excel fully available.
    ''' </summary>
    Public Sub OnBeginShutdown(ByRef custom As System.Array) Implements IDTExtensibility2.OnBeginShutdown
        Me.m_oConnectBase.closeMe()
    End Sub
    Public Sub OnAddInsUpdate(ByRef custom As System.Array) Implements IDTExtensibility2.OnAddInsUpdate

    End Sub

    ''' <summary>
    ''' Runs after Excel has loaded every add-in. The workaround applies only if the ribbon has not
    ''' requested XML yet, g_bRibbonX is set, Excel is hidden and no workbook is open. Example:
    ''' Excel is started hidden by automation with zero workbooks, and a connected add-in has a
    ''' description with the checked prefix; one empty workbook is then added and remembered. If
    ''' m_oXl is Nothing, everything is skipped, including the text rendering call.
    ''' </summary>
    Public Sub OnStartupComplete(ByRef custom As System.Array) Implements IDTExtensibility2.OnStartupComplete
        If m_oXl Is Nothing Then GoTo exit_here
        Dim bIsHidden = Not m_oXl.Visible
        If Not m_bGetCustomUICalled Then
            If g_bRibbonX Then
                If bIsHidden AndAlso m_oXl.Workbooks.Count = 0 Then
                    Dim bHasKTEnabled As Boolean = False
                    ' COMAddIns is 1-based, so the loop runs from 1 to Count; with no add-ins it
                    ' does not iterate.
                    Dim nCnt As Integer = m_oXl.COMAddIns.Count
                    For i = 1 To nCnt
                        With m_oXl.COMAddIns.Item(i)
                            ' The description is lowercased before the prefix test, so the match
                            ' ignores case. Only add-ins that are currently connected count.
                            If .Connect AndAlso .Description.ToLower.StartsWith("kutools") Then
                                bHasKTEnabled = True
                                Exit For
                            End If
                        End With
                    Next
                    If bHasKTEnabled Then
                        ' The new book is kept separately so that outerLogin can close this exact
                        ' workbook and never one the user opened.
                        m_oAddedBook = m_oXl.Workbooks.Add()
                        m_bWorkBookAdded = True
                    End If
                End If
            End If
        End If
        Try
            ' This call throws once any Windows Forms window exists in the process; the exception
            ' is swallowed so startup carries on with whatever setting is already in effect.
            Application.SetCompatibleTextRenderingDefault(False)
        Catch ex As Exception

        End Try

exit_here:

    End Sub

    ''' <summary>
    ''' ConnectBase is disconnected first, while the Excel reference is still held. Only then are
    ''' the global state and the COM references dropped.
    ''' </summary>
    Public Sub OnDisconnection(ByVal RemoveMode As Extensibility.ext_DisconnectMode, ByRef custom As System.Array) Implements IDTExtensibility2.OnDisconnection
        Try
            m_oConnectBase.OnDisconnect()
            m_oConnectBase = Nothing
        Catch

        End Try
        Try
            modESXlMain.g_newConnState = Nothing
            m_oAddedBook = Nothing
            m_oXl = Nothing
            ' Two collect-and-wait passes let finalizers released by the first pass run, so the
            ' runtime wrappers around Excel objects release their COM references before the add-in
            ' unloads.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
        Catch ex As Exception
        End Try

        ' Kept outside both Try blocks so Connected reports False even when cleanup throws.
        _bConnected = False
    End Sub

    Public Sub OnConnection(ByVal application As Object, ByVal connectMode _
     As Extensibility.ext_ConnectMode, ByVal addInInst As Object, _
     ByRef custom As System.Array) Implements IDTExtensibility2.OnConnection

        ' Assigning Me to COMAddIn.Object makes every public member of this class callable from
        ' VBA through the add-in's Object property.
        DirectCast(addInInst, COMAddIn).Object = Me

        ' The Application goes into the module-level m_oXl, which other members here read; it is
        ' stored before OnConnect so that ConnectBase starts with it already set.
        modAddin.m_oXl = DirectCast(application, Microsoft.Office.Interop.Excel.Application)
        m_oConnectBase.OnConnect()
        _bConnected = True
    End Sub

#End Region

#Region "Ribbon回调函数"
    ''' <summary>
    ''' Office calls this when it loads the ribbon, which can be before OnStartupComplete; hence the
    ''' flag. The XML is parsed into m_oUIXml only when g_bIsWps is set, and otherwise m_oUIXml
    ''' stays Nothing.
    ''' </summary>
    Public Function GetCustomUI(ByVal RibbonID As String) As String _
                                    Implements IRibbonExtensibility.GetCustomUI
        m_bGetCustomUICalled = True
        Dim strUIContent = CustomUI.GetCustomUIXml()
        If g_bIsWps Then
            m_oUIXml = New Xml.XmlDocument
            m_oUIXml.LoadXml(strUIContent)
        End If

        Return strUIContent
    End Function

    ''' <summary>
    ''' Ribbon callbacks are resolved by name at run time, so renaming this or any get…/…_Click
    ''' method breaks the control that refers to it.
    ''' </summary>
    Public Sub rxIRibbonUI_OnLoad(ByVal ribbon As _
        Microsoft.Office.Core.IRibbonUI)
        RibbonXControl.setRibbonX(ribbon)
    End Sub

    Public Function getTmpContent(ByVal control As Microsoft.Office.Core.IRibbonControl) As String
        Return CustomUI.getTmpContent()
    End Function
    Public Function getCaseContent(ByVal control As Microsoft.Office.Core.IRibbonControl) As String
        Return CustomUI.getCaseContent()
    End Function
    ''' <summary>
    ''' Labels come from CustomUIState, keyed by the control id.
    ''' </summary>
    Public Function getLabel(ByVal control As Microsoft.Office.Core.IRibbonControl) As String
        Dim p As String

        p = CustomUIState.Label(control.Id)

        Return p
    End Function
    Public Function getLabelRibbonX(ByVal control As Microsoft.Office.Core.IRibbonControl) As String
        Dim p As String
        p = CustomUIState.LabelRibbonX(control.Id)

        Return p
    End Function
    ''' <summary>
    ''' Visibility comes from CustomUIState, with one extra rule for "Menu_53": it is hidden while
    ''' the user is logged in with feature &lt;= 0. Example: CustomUIState says visible, loginOk is
    ''' True and feature is 0, so the result is False. g_newConnState is read only for that id.
    ''' </summary>
    Public Function getVisible(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean '#D 2018.5.2锁单后隐藏【分享/入库】菜单
        Dim bVisible As Boolean = CustomUIState.Visible(control.Id)
        If control.Id = "Menu_" & 53 Then
            If bVisible AndAlso g_newConnState.loginInfo.loginOk AndAlso g_newConnState.loginInfo.feature <= 0 Then bVisible = False
        End If
        Return bVisible
    End Function
    ''' <summary>
    ''' The resource name is the element's _imageMso attribute plus "_24" when size="large" and
    ''' "_16" otherwise; for example, _imageMso "Paste" with size "large" gives "Paste_24". The
    ''' element is found by its id attribute in m_oUIXml. The id is recorded after the first lookup,
    ''' so repeat requests for the same control return Nothing.
    ''' </summary>
    Public Function getImage(ByVal control As Microsoft.Office.Core.IRibbonControl) As Image
        Dim sImageId As String = control.Id
        If Me.m_hRibbonImage.Contains(sImageId) Then Return Nothing
        Dim eX As Xml.XmlElement = m_oUIXml.SelectSingleNode("//*[@id = '" & sImageId & "']")

        ' IIf evaluates both branches and returns an Object, which the concatenation turns into
        ' "24" or "16".
        Dim sResName As String = eX.Attributes.ItemOf("_imageMso").Value & "_" & IIf(eX.GetAttribute("size") = "large", 24, 16)
        Dim p As Bitmap

        ' ResourceManager.GetObject returns Nothing when no resource has that name, so a missing
        ' image yields Nothing.
        p = My.Resources.res.ResourceManager.GetObject(sResName)
        m_hRibbonImage.Add(sImageId)
        Return p
    End Function
    Public Function getShtVisible(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        Dim p As Boolean
        p = CustomUIState.ShtVisible()
        Return p
    End Function
    Public Function getShtRultCutVisible(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        Dim p As Boolean
        p = CustomUIState.ShtRuleCutVisible()
        Return p
    End Function
    ''' <summary>
    ''' The result is the inverse of CustomUIState.Security.
    ''' </summary>
    Public Function getSecurity(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        Dim p As Boolean
        p = Not CustomUIState.Security()
        Return p
    End Function

    Public Function getNotCaseBook(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        Dim p As Boolean
        p = CustomUIState.NotCaseBook()
        Return p
    End Function

    ''' <summary>
    ''' 智能粘贴
    ''' </summary>
    ''' <param name="control"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function getPasteVisible(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        Dim p As Boolean
        p = CustomUIState.PasteVisible()
        Return p
    End Function

    ''' <summary>
    ''' True for any non-case book. Otherwise it is True only when paste is visible and PasteVOnly
    ''' is True. Example: a case book with paste visible and PasteVOnly True gives True.
    ''' </summary>
    Function getPasteVOnly(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        Dim p As Boolean
        p = CustomUIState.NotCaseBook()
        If Not p Then
            p = CustomUIState.PasteVisible()
            If p Then
                p = CustomUIState.PasteVOnly()
            End If
        End If

        Return p
    End Function

    ''' <summary>
    ''' Mirrors getPasteVOnly with PasteVOnly negated. Both return True for a non-case book. For a
    ''' case book with paste visible, exactly one of the two is True.
    ''' </summary>
    Function getNotPasteVOnly(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        Dim p As Boolean
        p = CustomUIState.NotCaseBook()
        If Not p Then
            p = CustomUIState.PasteVisible()
            If p Then
                p = CustomUIState.PasteVOnly() = False
            End If
        End If

        Return p
    End Function

    ''' <summary>
    ''' 翻译工具条显示
    ''' </summary>
    ''' <param name="control"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function getTabVisible(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        Dim p As Boolean
        p = CustomUIState.TabVisible()
        Return p
    End Function
    Public Function getShtLabel(ByVal control As Microsoft.Office.Core.IRibbonControl) As String
        Dim p As String

        p = CustomUIState.ShtLabel(control.Id)
        Return p
    End Function
    Public Function getShtRuleLabel(ByVal control As Microsoft.Office.Core.IRibbonControl) As String
        Dim p As String

        p = CustomUIState.ShtRuleLabel(control.Id)
        Return p
    End Function

    Public Sub login_Click(ByVal control As Microsoft.Office.Core.IRibbonControl)
        m_oConnectBase.login()
    End Sub
    ''' <summary>
    ''' CancelDefault is reset to False before ConnectBase sees it, so the built-in command still
    ''' runs unless ConnectBase sets it to True.
    ''' </summary>
    Public Sub onClickPaste(ByVal control As Microsoft.Office.Core.IRibbonControl, ByRef CancelDefault As Boolean)
        CancelDefault = False
        m_oConnectBase.onClickPaste(control, CancelDefault)
    End Sub
    ''' <summary>
    ''' The work is handed to g_oXlMain.Invoke as a lambda instead of being called directly; control
    ''' is captured and read when the lambda runs. "" and 0 fill the template name and node type
    ''' that ShowWorkBench supplies for real.
    ''' </summary>
    Public Sub Button_Click(ByVal control As Microsoft.Office.Core.IRibbonControl)
        g_oXlMain.Invoke(Sub()
                             Me.m_oConnectBase.buttonClick(control.Id, "", 0)
                         End Sub, Nothing, False)

    End Sub
    Public Sub newCase_Click(ByVal control As Microsoft.Office.Core.IRibbonControl)
        g_oXlMain.Invoke(Sub()
                             m_oConnectBase.newCaseClick(control.Id)
                         End Sub, Nothing, False)

    End Sub
    Public Sub openTmp_Click(ByVal control As Microsoft.Office.Core.IRibbonControl)
        g_oXlMain.Invoke(Sub()
                             'm_oConnectBase打开模板
                             m_oConnectBase.openTmpClick(control.Id)
                         End Sub, Nothing, False)
    End Sub
    Public Sub shortCut_Click(ByVal control As Microsoft.Office.Core.IRibbonControl)
        g_oXlMain.Invoke(Sub()
                             m_oConnectBase.shortCutClick(control.Id)
                         End Sub, Nothing, False)

    End Sub
    Public Sub ruleCut_Click(ByVal control As Microsoft.Office.Core.IRibbonControl)
        g_oXlMain.Invoke(Sub()
                             m_oConnectBase.ruleCutClick(control.Id)
                         End Sub, Nothing, False)

    End Sub
    ''' <summary>
    ''' Help and About call ConnectBase directly, not through g_oXlMain.Invoke.
    ''' </summary>
    Public Sub Help_Click(ByVal control As Microsoft.Office.Core.IRibbonControl)
        m_oConnectBase.ShowHelp()

    End Sub
    Public Sub About_Click(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Me.m_oConnectBase.ShowAbout()

    End Sub
#End Region
    Public Function Connected() As Boolean
        Return _bConnected
    End Function

    ''' <summary>
    ''' Passes True as the first argument ahead of the connection details; outerLogin and
    ''' checkUserLogin are separate entry points.
    ''' </summary>
    Public Function login(ByVal server As String, ByVal port As Integer, ByVal appDb As String,
                          ByVal uid As String, ByVal pwd As String) As Boolean

        Return Me.m_oConnectBase.login(True, server, port, appDb, uid, pwd)

    End Function

#Region "自定义函数"
    ''' <summary>
    ''' Worksheet function that passes each non-empty cell value, as text, to PubFunc.AppItemToList
    ''' with the given separator. Cells inside a merged area other than its top-left are skipped.
    ''' Any exception makes it return "".
    ''' </summary>
    Public Function ESF_combine(ByVal rng As Microsoft.Office.Interop.Excel.Range, Optional ByVal split As String = ",") As String
        Try
            Dim strValue As String = ""
            Dim rngC As Microsoft.Office.Interop.Excel.Range
            For Each rngC In rng.Cells
                '过滤掉合并单元格内的 非 源格
                If Not IsMerged(rngC) AndAlso rngC.Value IsNot Nothing AndAlso
                    Not String.IsNullOrEmpty(rngC.Value) Then
                    PubFunc.AppItemToList(rngC.Value.ToString(), strValue, split, True)

                End If

            Next
            Return strValue
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Returns a Boolean array shaped like the range; each entry says whether the pattern matches
    ''' somewhere in that cell. Example: for B2:C3, cell C2 is row 1, column 2 of the range and
    ''' lands at v(0, 1). Any exception returns Nothing.
    ''' </summary>
    Public Function RegExpMatch(rng As Microsoft.Office.Interop.Excel.Range, pattern As String, Optional match_case As Boolean = True)
        Try
            Dim v(,) As Object = Nothing
            RegExpMatch = v

            ' Multiline is always on, so ^ and $ match at each line inside a cell; match_case
            ' False adds IgnoreCase. IIf returns Object, which is then combined with Or.
            Dim rgxOpts As RegexOptions = IIf(match_case, RegexOptions.None, RegexOptions.IgnoreCase) Or RegexOptions.Multiline
            Dim nR As Long, nC As Long
            nR = rng.Rows.Count
            nC = rng.Columns.Count
            ' ReDim gives bounds 0..nR-1 and 0..nC-1. Cell (r, c) goes to position (r-1, c-1).
            ReDim v(nR - 1, nC - 1)
            Dim r, c As Long
            For r = 1 To nR

                For c = 1 To nC
                    '#N, 2018.2.27 正则位置搜索
                    Dim mt As Match = Regex.Match(If(rng.Cells(r, c).Value, ""), pattern, rgxOpts)

                    ' An empty cell is matched as an empty string.
                    v(r - 1, c - 1) = mt.Success
                Next
            Next
            RegExpMatch = v
        Catch
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' True only for a cell inside a merged area that is not that area's top-left cell. An unmerged
    ''' cell's MergeArea is the cell itself, so row and column match and the result is False.
    ''' Example: with B2:D3 merged, C2 differs in column and gives True, while B2 gives False.
    ''' Errors give False.
    ''' </summary>
    Private Function IsMerged(ByVal c As Excel.Range) As Boolean
        Try
            If Not c.MergeArea Is Nothing Then
                If Not c.Row = c.MergeArea.Row OrElse
                    Not c.Column = c.MergeArea.Column Then
                    Return True
                End If
            End If

        Catch ex As Exception
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Each ESF_ member here exposes the matching ESF_CustomFunction routine through this object,
    ''' unchanged.
    ''' </summary>
    Public Function ESF_mnyToCap(mny As Decimal) As String
        Return ESF_CustomFunction.ESF_mnyToCap(mny)
    End Function
    Public Function ESF_mnyToUSCap(mny As Decimal) As String
        Return ESF_CustomFunction.ESF_mnyToUSCap(mny)
    End Function
    Public Function ESF_pinyin(s As String, Optional num As Integer = 0) As String
        Return ESF_CustomFunction.ESF_pinyin(s, num)
    End Function
    Public Function ESF_Base64(s As String) As String
        Return ESF_CustomFunction.ESF_Base64(s)
    End Function
#End Region

    Public Sub PastePicFromClipboard()
        Me.m_oConnectBase.PastePicFromClipboard()
    End Sub
    Public Sub OnCtrlV()
        m_oConnectBase.OnCtrlV()
    End Sub
    ''' <summary>
    ''' errMsg is ByRef, so ConnectBase's message reaches the caller.
    ''' </summary>
    Public Function SaveCase(Optional ByVal beforeClose As Boolean = False,
                             Optional ByVal noForm As Boolean = False,
                             Optional ByVal askfillNext As Boolean = True,
                             Optional ByVal tempSave As Boolean = False,
                             Optional ByRef errMsg As String = "") As Boolean
        Return m_oConnectBase.SaveCase(beforeClose, noForm, askfillNext, tempSave, errMsg)
    End Function

    Public Sub ExecQuery(qryList As String)
        ' An empty or whitespace-only list returns before ConnectBase is called.
        If qryList.Trim.Length = 0 Then Exit Sub
        Me.m_oConnectBase.ExecQuery(qryList)
    End Sub

    Public Sub PopTree(Optional ByVal treeName As String = "")
        Me.m_oConnectBase.PopTree(treeName)
    End Sub
    ''' <summary>
    ''' The trailing code tells ConnectBase how to read the argument: 2 for lookup by name, 3 for
    ''' lookup by number or id. NewReport and NewReportById use the same codes; for example,
    ''' NewReportById("x") calls NewReport("x", False, 3).
    ''' </summary>
    Public Function NewWordReport(Name As String) As Boolean
        Return Me.m_oConnectBase.NewWordReport(Name, 2)
    End Function
    Public Function NewWordReportByNo(no As String) As Boolean
        Return Me.m_oConnectBase.NewWordReport(no, 3)
    End Function
    Public Sub AddWordParam(paramName As String, ByVal v As Object)
        Me.m_oConnectBase.AddWordParam(paramName, v)
    End Sub
    Public Function NewReport(Name As String, Optional closePre As Boolean = False) As Boolean
        Return Me.m_oConnectBase.NewReport(Name, closePre, 2)
    End Function
    Public Function NewReportById(Id As String, Optional closePre As Boolean = False) As Boolean
        Return Me.m_oConnectBase.NewReport(Id, closePre, 3)
    End Function

    Public Sub AddInitData(DestFieldName As String, SrcField As Object, Optional ByVal isValue As Boolean = True)
        Me.m_oConnectBase.AddInitData(DestFieldName, SrcField, isValue)
    End Sub
    Public Function ExecUpdate(URuleNames As String) As Boolean
        Return Me.m_oConnectBase.ExecUpdate(URuleNames)
    End Function


    ''' <summary>
    ''' Sheet index, base position and count pass through unchanged; the same holds for
    ''' InsertColumn, DeleteRow and DeleteColumn.
    ''' </summary>
    Public Sub InsertRow(shIdx As Integer, base As Integer, num As Integer)
        Me.m_oConnectBase.InsertRow(shIdx, base, num)
    End Sub

    Public Sub InsertColumn(shIdx As Integer, base As Integer, num As Integer)
        Me.m_oConnectBase.InsertColumn(shIdx, base, num)
    End Sub

    Public Sub DeleteRow(shIdx As Integer, base As Integer, num As Integer)
        Me.m_oConnectBase.DeleteRow(shIdx, base, num)
    End Sub

    Public Sub DeleteColumn(shIdx As Integer, base As Integer, num As Integer)
        Me.m_oConnectBase.DeleteColumn(shIdx, base, num)
    End Sub

#Region "高级命令开发"
    ''' <summary>
    ''' Up to fifteen optional arguments are forwarded by position, and omitted ones arrive as
    ''' Nothing. ExecQryProc and GetByDBFunction follow the same pattern and also return Rs ByRef.
    ''' </summary>
    Public Function ExecProc(ProcName As String, ByRef errMsg As String, Optional ByVal arg1 As Object = Nothing, Optional ByVal arg2 As Object = Nothing, Optional ByVal arg3 As Object = Nothing, Optional ByVal arg4 As Object = Nothing, Optional ByVal arg5 As Object = Nothing, Optional ByVal arg6 As Object = Nothing, Optional ByVal arg7 As Object = Nothing, Optional ByVal arg8 As Object = Nothing, Optional ByVal arg9 As Object = Nothing, Optional ByVal arg10 As Object = Nothing, Optional ByVal arg11 As Object = Nothing, Optional ByVal arg12 As Object = Nothing, Optional ByVal arg13 As Object = Nothing, Optional ByVal arg14 As Object = Nothing, Optional ByVal arg15 As Object = Nothing) As Boolean
        Return Me.m_oConnectBase.ExecProc(ProcName, errMsg, arg1, arg2, arg3, arg4, arg5, arg6, arg7, arg8, arg9, arg10, arg11, arg12, arg13, arg14, arg15)
    End Function
    Public Function ExecQryProc(ProcName As String, ByRef Rs As Object, ByRef errMsg As String, Optional ByVal arg1 As Object = Nothing, Optional ByVal arg2 As Object = Nothing, Optional ByVal arg3 As Object = Nothing, Optional ByVal arg4 As Object = Nothing, Optional ByVal arg5 As Object = Nothing, Optional ByVal arg6 As Object = Nothing, Optional ByVal arg7 As Object = Nothing, Optional ByVal arg8 As Object = Nothing, Optional ByVal arg9 As Object = Nothing, Optional ByVal arg10 As Object = Nothing, Optional ByVal arg11 As Object = Nothing, Optional ByVal arg12 As Object = Nothing, Optional ByVal arg13 As Object = Nothing, Optional ByVal arg14 As Object = Nothing, Optional ByVal arg15 As Object = Nothing) As Boolean

        Return Me.m_oConnectBase.ExecQryProc(ProcName, Rs, errMsg, arg1, arg2, arg3, arg4, arg5, arg6, arg7, arg8, arg9, arg10, arg11, arg12, arg13, arg14, arg15)
    End Function

    Public Function GetByDBFunction(funcName As String, ByRef Rs As Object, ByRef errMsg As String, Optional ByVal arg1 As Object = Nothing, Optional ByVal arg2 As Object = Nothing, Optional ByVal arg3 As Object = Nothing, Optional ByVal arg4 As Object = Nothing, Optional ByVal arg5 As Object = Nothing, Optional ByVal arg6 As Object = Nothing, Optional ByVal arg7 As Object = Nothing, Optional ByVal arg8 As Object = Nothing, Optional ByVal arg9 As Object = Nothing, Optional ByVal arg10 As Object = Nothing, Optional ByVal arg11 As Object = Nothing, Optional ByVal arg12 As Object = Nothing, Optional ByVal arg13 As Object = Nothing, Optional ByVal arg14 As Object = Nothing, Optional ByVal arg15 As Object = Nothing) As Boolean
        Return Me.m_oConnectBase.GetByDBFunction(funcName, Rs, errMsg, arg1, arg2, arg3, arg4, arg5, arg6, arg7, arg8, arg9, arg10, arg11, arg12, arg13, arg14, arg15)

    End Function

    Public Function GetLockState() As Boolean
        Return Me.m_oConnectBase.GetLockState()
    End Function
    ''' <summary>
    ''' Address and the two corner coordinates are ByRef outputs; -1 is their default when the
    ''' caller omits them.
    ''' </summary>
    Public Function GetFieldAddress(fieldname As String, Optional ByRef address As String = "", Optional ByRef r1 As Integer = -1, Optional ByRef c1 As Integer = -1, Optional ByRef r2 As Integer = -1, Optional ByRef c2 As Integer = -1) As Boolean
        Return Me.m_oConnectBase.GetFieldAddress(fieldname, address, r1, c1, r2, c2)
    End Function
    ''' <summary>
    ''' The directory of the assembly that contains this class.
    ''' </summary>
    Public Function GetInstallPath() As String
        Return My.Application.Info.DirectoryPath
    End Function
#End Region

    ''' <summary>
    ''' The NFS_ members forward unchanged, and their errMsg or errInfo is ByRef so error text
    ''' returns to the caller.
    ''' </summary>
    Public Sub NFS_OpenDisk(Optional ByRef op As String = "", Optional ByRef errMsg As String = "", Optional remotePath As String = "")
        Me.m_oConnectBase.NFS_OpenDisk(op, errMsg, remotePath)
    End Sub
    Public Function NFS_listRemoteDir(ByVal readable As Boolean, ByVal writeable As Boolean, Optional ByRef errMsg As String = "") As String
        Return Me.m_oConnectBase.NFS_listRemoteDir(readable, writeable, errMsg)
    End Function

    Public Function NFS_uploadFolder(localFolder As String, remoteFolder As String, Optional ByRef errInfo As String = "") As Boolean
        Return Me.m_oConnectBase.NFS_uploadFolder(localFolder, remoteFolder, errInfo)
    End Function

    Public Function NFS_uploadFile(localFile As String, remoteFolder As String, Optional ByRef errInfo As String = "") As Boolean
        Return Me.m_oConnectBase.NFS_uploadFile(localFile, remoteFolder, errInfo)
    End Function
    Public Function NFS_downloadFolder(remoteFolder As String, localFolder As String, Optional ByRef errInfo As String = "") As Boolean
        Return Me.m_oConnectBase.NFS_downloadFolder(remoteFolder, localFolder, errInfo)
    End Function

    Public Function NFS_downloadFile(remoteFileSpec As String, localFolder As String, Optional ByVal newFileName As String = "", Optional ByRef errInfo As String = "") As Boolean
        Return Me.m_oConnectBase.NFS_downloadFile(remoteFileSpec, localFolder, newFileName, errInfo)
    End Function

    Public Function NFS_createRemoteFolder(remoteFolder As String, Optional ByRef errInfo As String = "") As Boolean
        Return Me.m_oConnectBase.NFS_createRemoteFolder(remoteFolder, errInfo)
    End Function
    ''' <summary>
    ''' 保护工作簿中的工作表
    ''' </summary>
    ''' <param name="fileName">支持传入的文件名为空,则对当前工作簿操作(不能完成!这个方法需要传入工号涉及模块后完成权限控制)</param>
    ''' <returns></returns>
    Public Function ProtectBook(Optional ByVal fileName As String = "") As Boolean
        Return Me.m_oConnectBase.ProtectBook(fileName)
    End Function
    Public Function UnProtectBook(Optional ByVal fileName As String = "") As Boolean
        Return Me.m_oConnectBase.UnProtectBook(fileName)

    End Function
    ''' <summary>
    ''' An empty or Nothing name uses CustomUIState's current state; a named file is checked by
    ''' ConnectBase.
    ''' </summary>
    Public Function IsNotCaseBook(Optional ByVal fileName As String = "") As Boolean
        Dim p As Boolean
        If String.IsNullOrEmpty(fileName) Then
            p = CustomUIState.NotCaseBook()
            Return p
        End If
        Return Me.m_oConnectBase.isNotCaseBook(fileName)

    End Function
    ''' <summary>
    ''' 外挂宏取得登录功能 #B 2019.12.07
    ''' </summary>
    ''' <param name="connectBase"></param>
    ''' <returns></returns>
    Public Function outerLogin(ByRef connectBase As Object) As Boolean

        ' The flag is cleared before closing, so the startup workbook is closed at most once.
        ' Only the workbook added at startup is closed.
        If Me.m_bWorkBookAdded AndAlso m_oXl.Windows.Count > 0 Then
            ' The flag is cleared before Close is attempted.
            m_bWorkBookAdded = False
            Try
                ' Close errors are ignored (for example, the user already closed the book), and
                ' the reference is cleared either way.
                m_oAddedBook.Close()
            Catch
            End Try
            m_oAddedBook = Nothing
        End If
        ' The login runs whether or not the startup workbook was closed; connectBase is passed
        ' ByRef.
        Return m_oConnectBase.outerLogin(connectBase)
    End Function

    ''' <summary>
    ''' 外挂宏取得登录功能 #A 2020.06.18 检查login是否合法
    ''' </summary>
    ''' <param name="server"></param>
    ''' <param name="port"></param>
    ''' <param name="appDb"></param>
    ''' <param name="uId"></param>
    ''' <returns></returns>
    Public Function checkUserLogin(server As String, port As Integer, appDb As String, uId As String) As Boolean
        Return m_oConnectBase.checkUserLogin(server, port, appDb, uId)
    End Function

    ''' <summary>
    ''' 处理流转dealBtn Click， 内部事务
    ''' </summary>
    Public Sub dealWi(rcId As String, wiId As String)
        m_oConnectBase.dealWi(rcId, wiId)
    End Sub

    Public Sub AddLink(path As String, Optional sh As Integer = 0, Optional r As Integer = 0, Optional c As Integer = 0)
        Me.m_oConnectBase.AddLink(path, sh, r, c)
    End Sub

    Public Sub AddPicture(path As String, Optional sh As Integer = 0, Optional r As Integer = 0, Optional c As Integer = 0)
        Me.m_oConnectBase.AddPicture(path, sh, r, c)
    End Sub

    Public Function ReturnWi(Optional ByRef errMsg As String = "") As Boolean
        Return m_oConnectBase.returnWi(errMsg)
    End Function

    ''' <summary>
    ''' 印报告
    ''' </summary>
    ''' <param name="useExcelPrint"></param>
    Public Sub PrintReport(Optional useExcelPrint As Boolean = False)
        Me.m_oConnectBase.PrintReport(useExcelPrint)
    End Sub

    ''' <summary>
    ''' Reuses the ribbon button path with the fixed id "Menu_33", passing a real template name and
    ''' node type where Button_Click passes "" and 0.
    ''' </summary>
    Public Sub ShowWorkBench(Optional tmpName As String = "", Optional nodeType As Integer = 0)
        Me.m_oConnectBase.buttonClick("Menu_33", tmpName, nodeType)
    End Sub

    ''' <summary>
    ''' bookType and isReadOnly are both ByRef outputs filled by ConnectBase.
    ''' </summary>
    Public Function GetState(ByRef bookType As Integer, ByRef isReadOnly As Boolean) As Boolean
        Return m_oConnectBase.GetState(bookType, isReadOnly)
    End Function

    Public Sub SaveLocal(Optional path As String = "")
        m_oConnectBase.SaveLocal(path)
    End Sub
    ''' <summary>
    ''' Sheet id and shape name pass through unchanged; ShapeAction does the same.
    ''' </summary>
    Public Sub FormControlEvent(sheetId As Integer, shapeName As String)
        Me.m_oConnectBase.FormControlEvent(sheetId, shapeName)
    End Sub
    Public Sub ShapeAction(sheetId As Integer, shapeName As String)
        Me.m_oConnectBase.ShapeAction(sheetId, shapeName)
    End Sub
#Region "组/扩展规则组的剪切、粘贴"
    ''' <summary>
    ''' Group cut visibility and labels come from CustomUIState, like the rule cut callbacks above.
    ''' </summary>
    Public Function getShtGrpCutVisible(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        Dim p As Boolean
        p = CustomUIState.ShtGrpCutVisible()
        Return p
    End Function
    Public Function getShtGrpLabel(ByVal control As Microsoft.Office.Core.IRibbonControl) As String
        Dim p As String

        p = CustomUIState.ShtGrpLabel(control.Id)
        Return p
    End Function
    ''' <summary>
    ''' Dispatched through g_oXlMain.Invoke in the same way as ruleCut_Click.
    ''' </summary>
    Public Sub grpCut_Click(ByVal control As Microsoft.Office.Core.IRibbonControl)
        g_oXlMain.Invoke(Sub()
                             m_oConnectBase.grpCutClick(control.Id)
                         End Sub, Nothing, False)

    End Sub
#End Region

End Class
