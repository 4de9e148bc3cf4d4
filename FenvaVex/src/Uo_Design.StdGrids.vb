' Each method here rebuilds the shared grid grd to list one kind of design item: data domains,
' dropdown standards, fill standards of three kinds, auto-number formats, barcode formats, tree
' standards and list standards. Each method builds a fresh DataTable with localized headers and
' fetches a collection through SimpleQry or a repository. It then copies one row per item and
' binds the table to grd with multi-select off and filtering on. Every method also writes into
' m_oState the 1-based column positions of the id, name, built-in flag or class id. Other code
' reading m_oState therefore depends on whichever method ran last.
Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms


Imports ESDm.ESStd
Imports ESDm

Namespace FenvaVex
Partial Public Class Uo_Design
    Inherits Uo_BaseControl

#Region "老代码"
#Region "格式化表单"
    '格式化“数据域定制”的grid
    Private Sub ShowGrid_Udt()
        Dim cnt As Integer
        Dim idx As Integer
        Dim RowInst As DataRow
        Dim dtInst As DataTable
        Dim oDataDomains As New ESDataDomains

        Dim sBaseType As String = String.Empty
        Dim dataType As String
        On Error GoTo errHandle
        ' Column order here is a contract: the RowInst(n) writes below use the same 0-based
        ' positions, and the m_oState values and the SetDataSource list use the matching 1-based
        ' positions.
        dtInst = New DataTable


        dtInst.Columns.Add("id", GetType(Integer))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60041", "数据类型名称"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60043", "基类型"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60044", "长度"), GetType(Integer))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60045", "小数位数"), GetType(Integer))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60046", "名称匹配"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60042", "预定义"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60047", "创建者"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60048", "修改者"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60049", "修改时间"), GetType(Date))

        ' This unnamed column receives OtherCanDesign as 1 or 0 at position 11, which is also one
        ' of the positions passed to SetDataSource below.
        dtInst.Columns.Add("", GetType(String))
        dtInst.Columns.Add("builtIn", GetType(Integer))
        ' These three resource lookups pass no fallback text. They head the file size limit, file
        ' extension and time-format label columns, filled at indexes 12 to 14.
        dtInst.Columns.Add(ResourceControl.LoadResString("R50245"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R50246"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R50249"), GetType(String))

        ' Positions are 1-based: Id = 1 is column index 0, Name = 2 is index 1, and BuiltIn = 12
        ' is index 11, the "builtIn" column.
        With Me.m_oState
            .Id = 1
            .Name = 2
            .BuiltIn = 12
        End With
        oDataDomains = SimpleQry.GetDataDomains

        ' With zero domains the table is never bound, so grd keeps whatever data source it had
        ' before this call.
        cnt = oDataDomains.Count
        If cnt <> 0 Then
            For idx = 0 To cnt - 1
                ' The time-format label is reset for every row, because only date domains set it.
                ' Every other base type leaves that column empty.
                dataType = ""

                With oDataDomains.Item(idx)
                    Select Case .BaseType
                        Case CESEnum_BaseType.cmdbDate
                            sBaseType = ResourceControl.LoadResString("R60050", "日期型")
                            '-----------------时间类型-----------------
                            Select Case .TimeFmt
                                Case CESEnum_TimeFmt.cDateTimeFmt
                                    dataType = ResourceControl.LoadResString("R50259")
                                Case CESEnum_TimeFmt.cDateFmt
                                    dataType = ResourceControl.LoadResString("R50251")
                                Case CESEnum_TimeFmt.cTimeFmt
                                    dataType = ResourceControl.LoadResString("R50252")
                                Case CESEnum_TimeFmt.cYearMonthFmt
                                    dataType = ResourceControl.LoadResString("R50250")
                                Case Else
                                    ' An unrecognized time format raises here and jumps to
                                    ' errHandle, which skips the binding step, so no rows of this
                                    ' load reach the grid.
                                    Throw New Exception("unKnown timeFormat" & .TimeFmt)
                            End Select
                        Case CESEnum_BaseType.cmdbHyperLink
                            sBaseType = ResourceControl.LoadResString("R60051", "超级链接")
                        Case CESEnum_BaseType.cmdbInfine
                            sBaseType = ResourceControl.LoadResString("R60052", "不限长字符")
                        Case CESEnum_BaseType.cmdbNumber
                            sBaseType = ResourceControl.LoadResString("R60053", "数字型")
                        Case CESEnum_BaseType.cmdbPicture
                            sBaseType = ResourceControl.LoadResString("R60054", "图形")
                        Case CESEnum_BaseType.cmdbText
                            sBaseType = ResourceControl.LoadResString("R60055", "文字型")
                        Case CESEnum_BaseType.cmdbFigprint
                            sBaseType = ResourceControl.LoadResString("R60056", "指纹")
                    End Select

                    RowInst = dtInst.NewRow
                    RowInst(0) = .Id
                    RowInst(1) = .Name
                    RowInst(2) = sBaseType
                    RowInst(3) = .DataLen
                    RowInst(4) = .DataDec
                    RowInst(5) = .MatchPattern
                    ' IIf evaluates both branches, so the resource lookup runs for every row
                    ' whether or not the domain is predefined.
                    RowInst(6) = IIf(.PreDefined, ResourceControl.LoadResString("R60032", "是"), "")
                    RowInst(7) = .CreUName
                    RowInst(8) = .UpdUName
                    RowInst(9) = .UpdTime
                    ' Booleans are turned into 1 or 0 so the value fits the unnamed column.
                    RowInst(10) = IIf(.OtherCanDesign, 1, 0)
                    RowInst(11) = .PreDefined
                    RowInst(12) = .FileSizeLimit
                    RowInst(13) = .FileExt
                    RowInst(14) = dataType
                    dtInst.Rows.Add(RowInst)

                End With

            Next

            Me.grd.ChkMultiSelect = False
            Me.grd.FilteringEnabled = True
            ' The string "1,11,12" names the id, OtherCanDesign and builtIn columns by 1-based
            ' position, matching the positions stored in m_oState above.
            Me.grd.SetDataSource(dtInst, "1,11,12", "", SortOrder.None, Nothing)
        End If

' Normal completion and the error path both end here. Resume exitHandle clears the pending error
' before the collection reference is dropped.
exitHandle:
        oDataDomains = Nothing
        Exit Sub
errHandle:
        ' Errors are shown to the user through ErrorControl rather than passed to the caller, so
        ' callers see a normal return.
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume exitHandle
    End Sub

    '格式化“规范录入表”的grid
    Private Sub ShowGrid_Std_Dropdown() '04
        Dim cnt As Integer
        Dim idx As Integer
        Dim RowInst As DataRow
        Dim dtInst As DataTable
        ' The New instance is replaced by the collection that GetDropdowns returns.
        Dim oStdDropdowns As New ESStdDropdowns
        On Error GoTo errHandle
        dtInst = New DataTable

        dtInst.Columns.Add("id", GetType(Integer))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60057", "规范名称"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60042", "预定义"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60058", "来自数据表"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60059", "分类全名称"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60047", "创建者"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60060", "最后修改"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60061", "最后修改时间"), GetType(Date))
        dtInst.Columns.Add("builtIn", GetType(Integer))
        dtInst.Columns.Add("ClassId", GetType(Integer))

        ' BuiltIn = 9 and ClassId = 10 point at the "builtIn" and "ClassId" columns, indexes 8 and
        ' 9.
        With Me.m_oState
            .Id = 1
            .Name = 2
            .BuiltIn = 9
            .ClassId = 10
        End With

        ' The dropdown list is limited to the current m_oState.ItemKey and the logged-in user's
        ' id.
        oStdDropdowns = SimpleQry.GetDropdowns(m_oState.ItemKey, g_newConnState.loginInfo.userId)

        cnt = oStdDropdowns.Count
        If cnt <> 0 Then
            For idx = 0 To cnt - 1
                With oStdDropdowns.Item(idx)
                    RowInst = dtInst.NewRow
                    RowInst(0) = .Id
                    RowInst(1) = .Name
                    ' The built-in flag goes in twice: as localized text for display at index 2,
                    ' and as the raw value at index 8 for the "builtIn" column.
                    RowInst(2) = IIf(.BuiltIn, ResourceControl.LoadResString("R60032", "是"), "")
                    ' The source table name comes from the nested Ds object of each dropdown.
                    RowInst(3) = .Ds.DtName
                    RowInst(4) = .ClassFullName
                    RowInst(5) = .CreUName
                    RowInst(6) = .UpdUName
                    RowInst(7) = .UpdTime
                    RowInst(8) = .BuiltIn
                    RowInst(9) = .ClassId

                    dtInst.Rows.Add(RowInst)
                End With
            Next
            Me.grd.ChkMultiSelect = False
            Me.grd.FilteringEnabled = True
            ' The string "1,9,10" names the id, builtIn and ClassId columns by 1-based position.
            Me.grd.SetDataSource(dtInst, "1,9,10", "", SortOrder.None, Nothing)
        End If

exitHandle:
        oStdDropdowns = Nothing
        Exit Sub
errHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume exitHandle
    End Sub

    '格式化“规范录入表”的grid
    Private Sub ShowGrid_Std_SysVar() '02
        Dim cnt As Integer
        Dim idx As Integer
        Dim RowInst As DataRow
        Dim dtInst As DataTable
        Dim ostdlts As New ESFillStds
        On Error GoTo errHandle
        dtInst = New DataTable

        dtInst.Columns.Add("id", GetType(Integer))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60024", "名称"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60062", "是否内置"), GetType(String))
        dtInst.Columns.Add("builtIn", GetType(Integer))

        ' Fill-standard grids have only four columns, so the raw built-in flag sits at position 4.
        With Me.m_oState
            .Id = 1
            .Name = 2
            .BuiltIn = 4
        End With

        ' The request is for system-variable fill standards of the current user. The two empty
        ' strings and the False flag are passed as they stand.
        ostdlts = SimpleQry.GetFillStds(CESEnum_StdType.emFillStdTypeSysVar, False, g_newConnState.loginInfo.userId, "", "")
        cnt = ostdlts.Count
        If cnt <> 0 Then
            For idx = 0 To cnt - 1
                With ostdlts.Item(idx)
                    RowInst = dtInst.NewRow
                    RowInst(0) = .Id
                    RowInst(1) = .Name
                    RowInst(2) = IIf(.BuiltIn, ResourceControl.LoadResString("R60032", "是"), "")
                    RowInst(3) = .BuiltIn
                    dtInst.Rows.Add(RowInst)
                End With
            Next
            Me.grd.ChkMultiSelect = False
            Me.grd.FilteringEnabled = True
            ' The string "1,4" names the id and raw builtIn columns by 1-based position.
            Me.grd.SetDataSource(dtInst, "1,4", "", SortOrder.None, Nothing)
        End If

exitHandle:
        ostdlts = Nothing
        Exit Sub
errHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume exitHandle
    End Sub

    '格式化“编号定制”的grid
    Private Sub ShowGrid_Std_Id() '03
        Dim cnt As Integer
        Dim idx As Integer
        Dim RowInst As DataRow
        Dim dtInst As DataTable
        ' Unlike the other loaders, this one uses a repository object that must be connected
        ' before GetList is called.
        Dim objSet As ESStdAutoIdRepo
        Dim oStdAutoIds As New ESStdAutoIds

        On Error GoTo errHandle
        dtInst = New DataTable

        dtInst.Columns.Add("id", GetType(Integer))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60063", "编号名称"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60064", "编号格式"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60065", "重用方式"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60059", "分类全名称"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60047", "创建者"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60060", "最后修改"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60061", "最后修改时间"), GetType(Date))
        dtInst.Columns.Add("ClassId", GetType(Integer))

        ' No BuiltIn position is set here, so m_oState keeps whatever BuiltIn value an earlier
        ' loader left.
        With Me.m_oState
            .Id = 1
            .Name = 2
            .ClassId = 9
        End With


        objSet = New ESStdAutoIdRepo()
        ' The repository connects with the shared connection state. The two empty strings are
        ' passed as they stand.
        objSet.Connect(g_newConnState, "", "")
        ' ItemKey is converted to Integer to match GetList's parameter. GetList returns Nothing
        ' rather than raising when it fails.
        oStdAutoIds = objSet.GetList(g_newConnState.loginInfo.userId, CType(m_oState.ItemKey, Integer))
        If oStdAutoIds Is Nothing Then
            ' Err.Raise turns the repository's stored error number and description into a VB
            ' error, so failure takes the same errHandle path as the other loaders.
            Err.Raise(objSet.ErrNumber, , objSet.ErrDescription)
        End If

        cnt = oStdAutoIds.Count
        If cnt <> 0 Then
            For idx = 0 To cnt - 1
                With oStdAutoIds.Item(idx)

                    RowInst = dtInst.NewRow
                    RowInst(0) = .Id
                    RowInst(1) = .Name
                    RowInst(2) = .Pattern
                    ' The reuse setting is stored in the grid as display text produced by
                    ' GetReuseName, not as its raw value.
                    RowInst(3) = GetReuseName(.Reuse)
                    RowInst(4) = .ClassFullName
                    RowInst(5) = .CreUName
                    RowInst(6) = .UpdUName
                    RowInst(7) = .UpdTime
                    RowInst(8) = .ClassId

                    dtInst.Rows.Add(RowInst)

                End With
            Next
            Me.grd.ChkMultiSelect = False
            Me.grd.FilteringEnabled = True
            ' The string "1,9" names the id and ClassId columns by 1-based position.
            Me.grd.SetDataSource(dtInst, "1,9", "", SortOrder.None, Nothing)
        End If

exitHandle:
        oStdAutoIds = Nothing
        Exit Sub
errHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume exitHandle
    End Sub

    '格式化“二维码定制”的grid
    Private Sub ShowGrid_Std_2dBarcode()
        Dim idx As Integer
        Dim RowInst As DataRow
        Dim dtInst As DataTable
        Dim oStd2dBarCodes As New ESStd2dBarCodes
        Dim arrBarcCodeType() As String
        ' This method has no On Error handler, so any failure here passes to the caller instead of
        ' being shown through ErrorControl.
        dtInst = New DataTable

        dtInst.Columns.Add("id", GetType(Integer))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60024", "名称"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60066", "码制"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60067", "项数"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60068", "分隔符"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60069", "内容"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60059", "分类全名称"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60047", "创建者"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60060", "最后修改"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60061", "最后修改时间"), GetType(Date))
        dtInst.Columns.Add("ClassId", GetType(Integer))

        ' ClassId = 11 is the last of the eleven columns, index 10.
        With Me.m_oState
            .Id = 1
            .Name = 2
            .ClassId = 11
        End With

        ' Barcode formats are limited to the current ItemKey and the logged-in user.
        oStd2dBarCodes = SimpleQry.Get2dBarcodes(m_oState.ItemKey, g_newConnState.loginInfo.userId)

        Dim iPartNum As Integer
        iPartNum = oStd2dBarCodes.Count
        ' With no barcode formats the method returns before the name table is built and before grd
        ' is touched.
        If iPartNum = 0 Then Exit Sub
        ' ReDim with upper bound 6 makes seven entries, 0 to 6, one for each supported symbology.
        ReDim arrBarcCodeType(6)
        arrBarcCodeType(0) = "QR Code"
        arrBarcCodeType(1) = "PDF-417"
        arrBarcCodeType(2) = "DM (Data Matrix)"
        arrBarcCodeType(3) = "Code 128"
        arrBarcCodeType(4) = "Code 39"
        arrBarcCodeType(5) = "ITF"
        arrBarcCodeType(6) = "Ean 13"

        For idx = 0 To iPartNum - 1
            With oStd2dBarCodes.Item(idx)
                RowInst = dtInst.NewRow
                RowInst(0) = .Id
                RowInst(1) = .Name
                ' CodeType is 1-based. For example, CodeType 1 reads entry 0, "QR Code", and
                ' CodeType 7 reads entry 6, "Ean 13". A value outside 1 to 7 indexes past the
                ' array and raises.
                RowInst(2) = arrBarcCodeType(.CodeType - 1)
                ' The item count is written into a String column, so it is converted to text.
                RowInst(3) = .PartNum
                ' The separator column shows the description built by MakeSplitCharsDesc instead
                ' of the raw separator characters.
                RowInst(4) = oStd2dBarCodes.Item(idx).MakeSplitCharsDesc
                RowInst(5) = .PartsDesc
                RowInst(6) = .ClassFullName
                RowInst(7) = .CreUName
                RowInst(8) = .UpdUName
                RowInst(9) = .UpdTime
                RowInst(10) = .ClassId
                dtInst.Rows.Add(RowInst)
            End With
        Next

        Me.grd.ChkMultiSelect = False
        Me.grd.FilteringEnabled = True
        ' The string "1,11" names the id and ClassId columns by 1-based position.
        Me.grd.SetDataSource(dtInst, "1,11", "", SortOrder.None, Nothing)
    End Sub

    '格式化“信息采集目录”的grid
    Private Sub ShowGrid_Std_InfoCollection()
        Dim cnt As Integer
        Dim idx As Integer
        Dim RowInst As DataRow
        Dim dtInst As DataTable
        Dim ostdlts As New ESFillStds
        On Error GoTo errHandle
        dtInst = New DataTable

        dtInst.Columns.Add("id", GetType(Integer))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60024", "名称"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60062", "是否内置"), GetType(String))
        dtInst.Columns.Add("builtIn", GetType(Integer))

        ' This grid has the same four-column layout as the system-variable grid, so the same
        ' positions are used.
        With Me.m_oState
            .Id = 1
            .Name = 2
            .BuiltIn = 4
        End With

        ' Only the standard type differs from the system-variable loader. Here it is the
        ' collection-tree type, with the same remaining arguments.
        ostdlts = SimpleQry.GetFillStds(CESEnum_StdType.emCollectionTreeStd, False, g_newConnState.loginInfo.userId, "", "")
        cnt = ostdlts.Count
        If cnt <> 0 Then
            For idx = 0 To cnt - 1
                With ostdlts.Item(idx)
                    RowInst = dtInst.NewRow
                    RowInst(0) = .Id
                    RowInst(1) = .Name
                    RowInst(2) = IIf(.BuiltIn, ResourceControl.LoadResString("R60032", "是"), "")
                    RowInst(3) = .BuiltIn
                    dtInst.Rows.Add(RowInst)
                End With
            Next
            Me.grd.ChkMultiSelect = False
            Me.grd.FilteringEnabled = True
            ' The string "1,4" again names the id and raw builtIn columns.
            Me.grd.SetDataSource(dtInst, "1,4", "", SortOrder.None, Nothing)
        End If

exitHandle:
        ostdlts = Nothing
        Exit Sub
errHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume exitHandle
    End Sub

    '格式化“二代证签名”的grid
    Private Sub ShowGrid_Std_Signature()
        Dim cnt As Integer
        Dim idx As Integer
        Dim RowInst As DataRow
        Dim dtInst As DataTable
        Dim ostdlts As New ESFillStds
        On Error GoTo errHandle
        dtInst = New DataTable

        dtInst.Columns.Add("id", GetType(Integer))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60024", "名称"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60062", "是否内置"), GetType(String))
        dtInst.Columns.Add("builtIn", GetType(Integer))

        ' The layout and positions are the same as in the other fill-standard grids.
        With Me.m_oState
            .Id = 1
            .Name = 2
            .BuiltIn = 4
        End With

        ' This call requests signature-tree fill standards for the current user.
        ostdlts = SimpleQry.GetFillStds(CESEnum_StdType.emSignatureTreeStd, False, g_newConnState.loginInfo.userId, "", "")
        cnt = ostdlts.Count
        If cnt <> 0 Then
            For idx = 0 To cnt - 1
                With ostdlts.Item(idx)
                    RowInst = dtInst.NewRow
                    RowInst(0) = .Id
                    RowInst(1) = .Name
                    RowInst(2) = IIf(.BuiltIn, ResourceControl.LoadResString("R60032", "是"), "")
                    RowInst(3) = .BuiltIn
                    dtInst.Rows.Add(RowInst)
                End With
            Next
            Me.grd.ChkMultiSelect = False
            Me.grd.FilteringEnabled = True
            ' The string "1,4" names the id and raw builtIn columns by 1-based position.
            Me.grd.SetDataSource(dtInst, "1,4", "", SortOrder.None, Nothing)
        End If

exitHandle:
        ostdlts = Nothing
        Exit Sub
errHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume exitHandle
    End Sub

    '格式化“关联树定制”的grid
    Private Sub ShowGrid_Std_Tree() '06
        Dim cnt As Integer
        Dim idx As Integer
        Dim RowInst As DataRow
        Dim dtInst As DataTable
        Dim oStdTrees As New ESStdTrees
        On Error GoTo errHandle


        dtInst = New DataTable

        dtInst.Columns.Add("id", GetType(Integer))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60057", "规范名称"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60058", "来自数据表"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60059", "分类全名称"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60047", "创建者"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60060", "最后修改"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60061", "最后修改时间"), GetType(Date))
        dtInst.Columns.Add("ClassId", GetType(Integer))


        ' ClassId = 8 is the last of the eight columns, index 7. No BuiltIn position is written.
        With Me.m_oState
            .Id = 1
            .Name = 2
            .ClassId = 8
        End With
        ' Tree standards are limited to the current ItemKey and user. The two False flags are
        ' passed as they stand.
        oStdTrees = SimpleQry.GetStdTrees(m_oState.ItemKey, g_newConnState.loginInfo.userId, False, False)

        cnt = oStdTrees.Count
        If cnt <> 0 Then


            For idx = 0 To cnt - 1
                With oStdTrees.Item(idx)
                    RowInst = dtInst.NewRow
                    RowInst(0) = .Id
                    RowInst(1) = .Name
                    ' Tree items expose the table name directly, while list items below read it
                    ' through their Ds object.
                    RowInst(2) = .DtName
                    RowInst(3) = .ClassFullName
                    RowInst(4) = .CreUName
                    RowInst(5) = .UpdUName
                    RowInst(6) = .UpdTime
                    RowInst(7) = .ClassId
                    dtInst.Rows.Add(RowInst)
                End With

            Next
            Me.grd.ChkMultiSelect = False
            Me.grd.FilteringEnabled = True
            ' The string "1,8" names the id and ClassId columns by 1-based position.
            Me.grd.SetDataSource(dtInst, "1,8", "", SortOrder.None, Nothing)
        End If

exitHandle:
        oStdTrees = Nothing
        Exit Sub
errHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume exitHandle
    End Sub

    '格式化“关联目录树定制”的grid
    Private Sub ShowGrid_Std_List() '06
        Dim cnt As Integer
        Dim idx As Integer
        Dim RowInst As DataRow
        Dim dtInst As DataTable
        Dim oStdLists As New ESStdLists
        On Error GoTo errHandle


        dtInst = New DataTable

        dtInst.Columns.Add("id", GetType(Integer))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60057", "规范名称"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60058", "来自数据表"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60059", "分类全名称"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60047", "创建者"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60060", "最后修改"), GetType(String))
        dtInst.Columns.Add(ResourceControl.LoadResString("R60061", "最后修改时间"), GetType(Date))
        dtInst.Columns.Add("ClassId", GetType(Integer))

        ' The column layout is the same as the tree grid, so ClassId is again at position 8.
        With Me.m_oState
            .Id = 1
            .Name = 2
            .ClassId = 8
        End With
        ' List standards are limited to the current ItemKey and the logged-in user.
        oStdLists = SimpleQry.GetStdLists(m_oState.ItemKey, g_newConnState.loginInfo.userId)

        cnt = oStdLists.Count
        If cnt <> 0 Then


            For idx = 0 To cnt - 1
                With oStdLists.Item(idx)
                    RowInst = dtInst.NewRow
                    RowInst(0) = .Id
                    RowInst(1) = .Name
                    ' The source table name comes from each list's nested Ds object.
                    RowInst(2) = .Ds.DtName
                    RowInst(3) = .ClassFullName
                    RowInst(4) = .CreUName
                    RowInst(5) = .UpdUName
                    RowInst(6) = .UpdTime
                    RowInst(7) = .ClassId
                    dtInst.Rows.Add(RowInst)
                End With

            Next
            Me.grd.ChkMultiSelect = False
            Me.grd.FilteringEnabled = True
            ' The string "1,8" names the id and ClassId columns, the same as in the tree grid.
            Me.grd.SetDataSource(dtInst, "1,8", "", SortOrder.None, Nothing)
        End If

' The collection reference is dropped on both the normal path and the error path before the method
' returns.
exitHandle:
        oStdLists = Nothing
        Exit Sub
errHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume exitHandle
    End Sub


#End Region
#End Region
End Class
End Namespace
