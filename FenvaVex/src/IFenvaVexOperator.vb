Namespace FenvaVex
''' <summary>
''' ESEyes通过此接口调用ESClient3中的函数
''' </summary>
''' <remarks></remarks>
Public Interface IFenvaVexOperator
    ''' <summary>
    ''' 设置Excel操作对象
    ''' </summary>
    ''' <param name="excelOpt">excel操作对象</param>
    ''' <remarks></remarks>
    Sub SetExcelOpt(ByVal excelOpt As Object)

    ''' <summary>
    ''' 下一页
    ''' </summary>
    ''' <param name="bannerId">第几张表标 1，2，3...</param>
    ''' <param name="caseReadonly">(转发,退回，回退等操作是只读的)</param>
    ''' <remarks></remarks>
    Sub NextPage(ByVal bannerId As Integer, ByVal caseReadonly As Boolean)

    ''' <summary>
    ''' 上一页
    ''' </summary>
    ''' <param name="bannerId">第几张表标 1，2，3...</param>
    ''' <param name="caseReadonly">(转发,退回，回退等操作是只读的)</param>
    ''' <remarks></remarks>
    Sub PrevPage(ByVal bannerId As Integer, ByVal caseReadonly As Boolean)

    ''' <summary>
    ''' 相关文档
    ''' </summary>
    ''' <param name="rcId">相关文档的案件ID</param>
    ''' <param name="name">相关文档的案件名称</param>
    ''' <param name="caller">调用对象</param>
    ''' <remarks></remarks>
    Sub CaseRelaDocs(ByVal rcId As String, ByVal name As String, ByRef caller As Object)

    ''' <summary>
    ''' 工作台处理
    ''' </summary>
    ''' <param name="tmpName">模板名称</param>
    ''' <param name="nodeType">节点类型</param>
    ''' <remarks></remarks>
    Sub WorkBench(ByVal tmpName As String, ByVal nodeType As Integer)

    ''' <summary>
    ''' 刷新文档(信息集合)
    ''' </summary>
    ''' <param name="bookType">文档类型</param>
    ''' <param name="bannerId">banne编号</param>
    ''' <param name="rcId">案件ID</param>
    ''' <param name="wiId">任务ID</param>
    ''' <param name="active">是否刷新</param>
    ''' <remarks></remarks>
    Sub RefreshWorkBench(ByVal bookType As Integer, ByVal bannerId As Integer, ByVal rcId As String, ByVal wiId As String, Optional ByVal active As Boolean = True)

    ''' <summary>
    ''' 发送消息
    ''' </summary>
    ''' <param name="esop">消息操作</param>
    ''' <param name="subject">消息主题</param>
    ''' <param name="body">消息内容</param>
    ''' <param name="rcId">案件ID</param>
    ''' <param name="wiId">任务ID</param>
    ''' <param name="backWi">即时通讯</param>
    ''' <param name="stopSesIds">即时通讯id</param>
    ''' <remarks></remarks>
    Sub SendESMsg(ByVal esop As CESEnum_IMesop, Optional ByVal subject As String = "", Optional ByVal body As String = "", Optional ByVal rcId As String = "", Optional ByVal wiId As String = "", Optional ByVal backWi As String = "", Optional ByVal stopSesIds As String = "")

    ''' <summary>
    ''' 刷新DMS数据
    ''' </summary>
    ''' <remarks></remarks>
    Sub RefreshDMSData()

    Sub LoginOut()

    ''' <summary>
    ''' 是否存在NFS
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function HasNFS() As Boolean

    ''' <summary>
    ''' Results come back through the ByRef prevCase and nextCase flags for the given bannerId.
    ''' </summary>
    Sub CasePurview(ByVal bannerId As Integer, ByRef prevCase As Boolean, ByRef nextCase As Boolean)

    ''' <summary>
    ''' Given oldWiId, the next case and task ids are written back into the ByRef rcId and wiId.
    ''' </summary>
    Sub DoNextWi(ByVal bannerId As Integer, ByVal oldWiId As String, ByRef rcId As String, ByRef wiId As String)

    ''' <summary>
    ''' 更新Client客户端的hwnd窗口，用于动态切换,否则会出现CES不能释放的情况。
    ''' </summary>
    ''' <param name="hwnd"></param>
    ''' <remarks></remarks>
    Sub SetNewHwndInExcel2013(ByVal hwnd As Integer)

    ''' <summary>
    ''' result is ByRef, so an implementation can set or overwrite the save outcome for rcId.
    ''' </summary>
    Sub AfterCaseSave(ByVal rcId As String, ByRef result As Boolean, ByVal caller As Object)

    ''' <summary>
    ''' caller is passed ByVal here, unlike CaseRelaDocs, which takes it ByRef.
    ''' </summary>
    Sub BookClosed(ByVal caller As Object)

    Sub CloseExcel()

    Sub ShowNFS(ByVal remotePath As String)

    Function BannerId() As Integer

    ''' <summary>
    ''' 更新全局变量uid,agent
    ''' </summary>
    ''' <remarks></remarks>
    Sub UpdateGlobalVariable()

    Sub ShowRules(ByVal rtId As String, ByVal rtName As String)

    ''' <summary>
    ''' 重新登录
    ''' </summary>
    ''' <remarks></remarks>
    Sub ReLogin()

    ''' <summary>
    ''' 设计模板
    ''' </summary>
    ''' <remarks></remarks>
    Sub ShowDesignTmp()

    ''' <summary>
    ''' rtName is ByRef, so the implementation can return a changed name; rtId and tabIndex are
    ''' inputs only.
    ''' </summary>
    Sub TmpProp(ByVal rtId As String, ByRef rtName As String, ByVal tabIndex As Integer)
End Interface
End Namespace
