' Builds a multi-line diagnostic text for error reports by joining four sections in a fixed order:
' where the error occurred, product information, runtime environment and database information.
' Each section starts with a localized heading from ResourceControl.LoadResString, which is given
' a fallback text, and ends with vbCrLf so the sections stay on separate lines. The shared
' connection state g_newConnState picks the location label. When the user is logged in, it also
' supplies the connection details for a live database query.
Namespace FenvaVex
Module ErrorInfo
    Function GetInfo() As String
        ' GetDbInfo is the only section that may contact the server, since it creates an accessor
        ' and runs two queries.
        GetInfo = GetErrPos() + GetProductInfo("version", "edition") + GetSystemInfo() + GetDbInfo(g_newConnState)
    End Function
    Private Function GetSystemInfo() As String
        Dim strRet As String
        ' Lists the OS version, the CLR version, the user name, and the current culture's name and
        ' long date and time patterns, one per line.
        strRet = vbCrLf + ResourceControl.LoadResString("R52508", "运行环境：") + vbCrLf

        '操作系统和版本
        strRet = strRet + ResourceControl.LoadResString("R52512", "操作系统: ") + System.Environment.OSVersion.ToString() + vbCrLf
        '执行时公共语言运行库的版本
        strRet = strRet + ResourceControl.LoadResString("R52516", "版本: ") + System.Environment.Version.ToString() + vbCrLf
        '登录到Windows操作系统中的用户名
        strRet = strRet + ResourceControl.LoadResString("R52517", "用户:") + System.Environment.UserName + vbCrLf
        '语言
        strRet = strRet + ResourceControl.LoadResString("R52518", "语言：") + System.Windows.Forms.Application.CurrentCulture.Name + vbCrLf
        '默认长日期格式
        strRet = strRet + ResourceControl.LoadResString("R52519", "日期格式：") + System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.LongDatePattern + vbCrLf
        '默认长时间格式
        strRet = strRet + ResourceControl.LoadResString("R52520", "时间格式：") + System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.LongTimePattern + vbCrLf

        GetSystemInfo = strRet
    End Function
    Private Function GetDbInfo(ByVal connState As CESTypeConnState) As String
        ' A failure below, such as in accessor creation, a query, a field read or a Substring with
        ' a not-found index, moves on to the next statement instead of throwing. The caller still
        ' gets at least the heading.
        On Error Resume Next
        Dim strDbVersion As String
        Dim strTmp As String

        GetDbInfo = vbCrLf + ResourceControl.LoadResString("R52515", "数据库信息：") + vbCrLf

        ' Details are added only when the shared state marks a successful login. Otherwise the
        ' section is just the heading and a line break.
        If g_newConnState.loginInfo.loginOk <> 0 Then
            Dim dbAccessor As CLDBCommon.IDBAccessor
            Dim dbAccessCreator As New CLDBCommon.cDBAccessorCreator

            dbAccessor = dbAccessCreator.CreateAccessor(connState.server, connState.port, connState.db, connState.token,
                                connState.isLocal <> 0,
                                False, connState.loginInfo.sesId, Nothing)

            ' Returning here leaves only the heading, without the trailing line break added at the
            ' end.
            If dbAccessor Is Nothing Then
                Exit Function
            End If
            Dim rs As CLDBCommon.IESRecordset = Nothing
            Dim right As CLDBCommon.cESParams = New CLDBCommon.cESParams
            Dim sqlstr As String
            sqlstr = "select @@version as version"
            strTmp = "select serverproperty(N'productversion'),serverproperty(N'productlevel'),serverproperty(N'edition')"

            ' The output keeps the @@version text up to "- productversion", then appends edition
            ' and level. For example, "Server (RTM) - 15.0.2000.5 ..." with level "RTM" and
            ' edition "Express" gives "Server (RTM) Express(RTM)". If the marker is absent,
            ' IndexOf returns -1, Substring throws, and the append is skipped.
            rs = dbAccessor.ExecQuery(sqlstr, right, Nothing)
            strDbVersion = rs.fieldsText(0, Nothing)

            '数据库版本
            rs = dbAccessor.ExecQuery(strTmp, right, Nothing)
            '版本号
            GetDbInfo = GetDbInfo + strDbVersion.Substring(0, strDbVersion.IndexOf("- " + rs.fieldsText(0, Nothing))) _
                + rs.fieldsText(2, Nothing) + "(" + rs.fieldsText(1, Nothing) + ")"
        End If
        GetDbInfo = GetDbInfo & vbCrLf
    End Function
    Private Function GetProductInfo(ByVal version As String, ByVal edition As String) As String
        Dim strRet As String

        strRet = vbCrLf + ResourceControl.LoadResString("R52514", "产品信息：") + vbCrLf
        '产品信息：

        '版本类型
        Dim clientKind As String
        clientKind = "R3117"
        clientKind = "R3121"
        clientKind = ResourceControl.LoadResString(clientKind).Replace("2016", "2021")
        strRet = strRet + clientKind + vbCrLf
        '版本号
        strRet = strRet + ResourceControl.LoadResString("R52516", "版本: ") + ModReg.GetReg("version")

        GetProductInfo = strRet + vbCrLf
    End Function
    '出错位置
    Private Function GetErrPos() As String
        Dim strRet As String
        strRet = ResourceControl.LoadResString("R52509", "出错位置：") + vbCrLf
        ' An isLocal value of 0 labels the location as the client machine, and any other value
        ' labels it as the server machine.
        If g_newConnState.isLocal = 0 Then
            strRet = strRet + ResourceControl.LoadResString("R52511", "客户机计算机") '客户机计算机
        Else
            strRet = strRet + ResourceControl.LoadResString("R52510", "服务器计算机") '服务器计算机
        End If

        GetErrPos = strRet + vbCrLf
    End Function
End Module
End Namespace
