' Shows a dialog listing the products the user has bought from an online store, ten per page, with
' one tab for templates and one for applications. On load it reads the server addresses and an
' encrypted saved token from Store.xml next to the executable. It asks the user to log in when no
' token is saved, then builds the grid and pager and fetches page 1. Every page request goes
' through GetDataFromStore, which sends the token and the product type of the selected tab, and
' logs in again once if the server reports an expired token. Row links open the product intro or
' download a zip, which is then either restored as an application database or imported as
' templates.
Imports Newtonsoft.Json
Imports System.Xml
Imports Ocx11
Namespace FenvaVex
Partial Public Class frmPub_StoreBuyList
    Inherits FenvaVex.BaseDialogForm

    ''' <summary>
    ''' Grid column order, used directly as cell indexes; it must match the order of the AddCol
    ''' calls in InitGrd and of the SetValues arguments in ShowPageData.
    ''' </summary>
    Private Enum CESEnum_GridCol
        icon
        name
        showInfo
        info
        time
        downLoad
        downLoadUrl
    End Enum

    ''' <summary>
    ''' Numeric codes sent as the ProductType query value; CurrentProductType picks one from the
    ''' selected tab.
    ''' </summary>
    Private Enum CESEnum_StoreProductType
        tmp = 1
        app = 3
    End Enum

    ''' <summary>
    ''' 商店的令牌信息
    ''' </summary>
    ''' <remarks></remarks>
    Private m_sToken As String

    ''' <summary>
    ''' 指向网络图片信息
    ''' </summary>
    ''' <remarks></remarks>
    Private m_oNetImages As New Hashtable

    ''' <summary>
    ''' 是否已加载窗体
    ''' </summary>
    ''' <remarks></remarks>
    Private m_bLoadedForm As Boolean

    ''' <summary>
    ''' 每页数量
    ''' </summary>
    ''' <remarks></remarks>
    Private Const cstPageSize As Integer = 10

    ''' <summary>
    ''' 行高
    ''' </summary>
    ''' <remarks></remarks>
    Private Const cstRowHeight As Integer = 70

    ''' <summary>
    ''' Key passed to ModEncrypt both when reading the token from Store.xml and when writing it
    ''' back, so a token saved with one key can only be read with the same key.
    ''' </summary>
    Private Const cstKey As String = "<TOKEN_ENCRYPTION_KEY>"

    ''' <summary>
    ''' 商店api根地址
    ''' </summary>
    ''' <remarks></remarks>
    Private m_sApiRootUrl As String

    ''' <summary>
    ''' 商店根地址
    ''' </summary>
    ''' <remarks></remarks>
    Private m_sRootUrl As String

    ''' <summary>
    ''' 商店登录地址
    ''' </summary>
    ''' <remarks></remarks>
    Private m_sLoginUrl As String

    ''' <summary>
    ''' 获取购买列表数据地址
    ''' </summary>
    ''' <remarks></remarks>
    Private m_sGetBuyListUrl As String

#Region "公用函数"

    ''' <summary>
    ''' 显示自身，并返回所选择的用法
    ''' </summary>
    ''' <remarks></remarks>
    Public Shadows Function ShowAndReturn() As System.Windows.Forms.DialogResult
        ' If Load closes the form because configuration or login failed, ShowDialog returns
        ' without the list ever being shown.
        Return Me.ShowDialog()
    End Function

#End Region

#Region "窗体事件"

    ''' <summary>
    ''' 窗体关闭后事件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmPub_StoreBuyList_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the per-URL icon cache filled by GetNetImageStream.
        m_oNetImages = Nothing
    End Sub

    ''' <summary>
    ''' 窗体加载事件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmPub_StoreBuyList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' All four store addresses must come from Store.xml first, since every request URL is
            ' built from them.
            If Not GetStoreUrl() Then
                EchoError(-1, LoadResString("R61803", "请检查产品安装目录下的Store.xml文件是否设置正确。"), "", True, 0)
                Me.Close()
                Exit Sub
            End If

            ' A token decrypted from Store.xml skips the login dialog; if that token has expired,
            ' the first request falls into the relogin path of GetDataFromStore instead.
            If String.IsNullOrEmpty(m_sToken) AndAlso Not StoreLogin() Then
                Me.Close()
                Exit Sub
            End If

            InitGrd()
            InitPage()

            ' Set only after InitPage, because InitPage raises PageIndexChanged and that handler
            ' must ignore it; otherwise page 1 would be fetched twice.
            m_bLoadedForm = True

            ShowPageData(1, cstPageSize)
        Catch ex As Exception
            ' Reports through the VB Err object, which the runtime also fills from the caught
            ' exception.
            EchoError(Err.Number, Err.Description, "", True, 0)
        End Try
    End Sub

#End Region

#Region "私有过程"

    ''' <summary>
    ''' 初始化视图
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitGrd()
        ' The icon column is cstRowHeight (70) wide so a zoomed icon fills a 70 by 70 cell; the
        ' info and downLoadUrl columns are 0 wide and only hold data read back by grd_CellClick.
        With grd
            '图标
            .AddCol(LoadResString("R61804", "图标"), cstRowHeight, MyGrid.CESEnum_GridColEditStyle.ImageCell, MyGrid.CESEnum_GridColDataType.cesString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Zoom)
            '名称
            .AddCol(LoadResString("R61805", "名称"), 400, MyGrid.CESEnum_GridColEditStyle.TextBoxCell, MyGrid.CESEnum_GridColDataType.cesString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            '简介
            .AddCol(LoadResString("R61806", "简介"), 60, MyGrid.CESEnum_GridColEditStyle.LinkCell, MyGrid.CESEnum_GridColDataType.cesString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("info", 0, MyGrid.CESEnum_GridColEditStyle.TextBoxCell, MyGrid.CESEnum_GridColDataType.cesString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            '购买时间
            .AddCol(LoadResString("R61807", "购买时间"), 120, MyGrid.CESEnum_GridColEditStyle.TextBoxCell, MyGrid.CESEnum_GridColDataType.cesDate, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            '导入
            .AddCol(LoadResString("R61808", "导入"), 60, MyGrid.CESEnum_GridColEditStyle.LinkCell, MyGrid.CESEnum_GridColDataType.cesString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            '下载连接
            .AddCol("downLoadUrl", 0, MyGrid.CESEnum_GridColEditStyle.TextBoxCell, MyGrid.CESEnum_GridColDataType.cesString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

            .AutoSort = False
        End With
    End Sub

    ''' <summary>
    ''' 调整行高
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FlushRows()
        If grd.RowCount = 0 Then
            Exit Sub
        End If

        ' Runs after the rows are filled so every row is 70 pixels tall, matching the icon column
        ' width.
        For i As Integer = 0 To grd.RowCount - 1
            grd.Rows(i).Height = cstRowHeight
        Next i

    End Sub

    ''' <summary>
    ''' 初始化分页控件
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitPage()
        pg.MultiSelect = False
        ' Ten items per page; per the handler below, this raises PageIndexChanged before
        ' m_bLoadedForm is set.
        pg.SetPageInfo(True, cstPageSize)
    End Sub

    ''' <summary>
    ''' 登录
    ''' </summary>
    ''' <remarks></remarks>
    Private Function StoreLogin() As Boolean
        Dim bRet As Boolean

        Dim dlg As New frmPub_StoreLogin

        ' The login dialog gets the token field and the three store addresses; only an OK result
        ' counts as a successful login, and UpdateTokenToXml then saves whatever m_sToken holds.
        bRet = (dlg.ShowAndReturn(m_sToken, m_sRootUrl, m_sApiRootUrl, m_sLoginUrl) = DialogResult.OK)

        If bRet Then
            '将token同步到store.xml中
            UpdateTokenToXml()
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' 从产品商店获取数据
    ''' </summary>
    ''' <param name="data">获取到的数据</param>
    ''' <param name="returnOnErr">是否出错后不再后续操作，直接返回，默认为否</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDataFromStore(ByVal pageIndex As Integer, ByRef data As Object, Optional ByVal returnOnErr As Boolean = False) As Boolean
        ' For page 2 on the applications tab the query becomes
        ' ?Platform=5&PageId=2&QZApp_token=<token>&ProductType=3, appended to the API root plus
        ' the getBuyList path; Platform is always 5.
        Dim sUrl As String
        Dim sResp As String
        Dim oJson As Object
        Dim iStatus As Integer
        Dim sMsg As String

        ''拼装商店数据Url
        sUrl = String.Format("{0}{1}?Platform=5&PageId={2}&QZApp_token={3}&ProductType={4}" _
                        , m_sApiRootUrl _
                        , m_sGetBuyListUrl _
                        , pageIndex _
                        , m_sToken _
                        , CInt(CurrentProductType()))

        ''发送请求获取json数据
        sResp = modWebRequest.GetData(sUrl)

        ''解析json
        oJson = JsonConvert.DeserializeObject(sResp)

        ' The reply is read late-bound as a JSON object with status, msg and data; only status 100
        ' counts as success.
        iStatus = oJson("status")
        sMsg = oJson("msg")

        If iStatus <> 100 Then
            ' True only on the retry after relogin, so a second token failure shows the error
            ' instead of prompting again; this limits the recursion to one retry.
            If returnOnErr Then
                EchoError(iStatus, sMsg, Me.Text, True, 0)
                Return False
            End If

            Select Case iStatus
                ' On a successful login the same page is requested again with returnOnErr set; a
                ' cancelled login closes the whole dialog.
                Case 123, 107 '令牌失效
                    ''重新登录
                    If StoreLogin() Then
                        ''重新发送请求
                        Return GetDataFromStore(pageIndex, data, True)
                    Else
                        Me.Close()
                        Return False
                    End If
                Case Else
                    EchoError(iStatus, sMsg, Me.Text, True, 0)
            End Select
            Return False
        Else
            ' data carries Count, the total across all pages, and List, the entries of this page
            ' only.
            data = oJson("data")
            Return True
        End If
    End Function

    ''' <summary>
    ''' 显示分页数据
    ''' </summary>
    ''' <param name="pageIndex"></param>
    ''' <param name="pageSize"></param>
    ''' <remarks></remarks>
    Private Sub ShowPageData(ByVal pageIndex As Integer, ByVal pageSize As Integer)
        Dim total As Integer
        Dim data As Object = Nothing
        Dim i As Integer

        ' Cleared before the request, so a failed request leaves the grid empty rather than
        ' showing the previous page.
        grd.RowCount = 0

        If Not GetDataFromStore(pageIndex, data) Then
            Exit Sub
        End If

        ''获取数据成功后，显示数据
        total = data("Count")

        grd.RowCount = data("List").Count

        For i = 0 To data("List").Count - 1
            With grd.Rows(i)
                ' The icon cell starts as Nothing and is filled below; the hidden info and
                ' downLoadUrl columns receive the intro HTML and the download URL.
                .SetValues(Nothing _
                           , data("List").item(i)("ProductName") _
                           , LoadResString("R61810", "查看") _
                           , data("List").item(i)("ProductIntro") _
                           , data("List").item(i)("CreateTime") _
                           , LoadResString("R61809", "下载") _
                           , data("List").item(i)("ProductUrl"))

                ' The 100-pixel icon is requested by appending "_100.jpg" to ProductIconUrl; when
                ' the download fails the icon cell stays empty.
                Dim netStream As IO.Stream = GetNetImageStream(data("List").item(i)("ProductIconUrl") & "_100.jpg")
                If Not netStream Is Nothing Then
                    CType(grd.Rows(i).Cells(0), DataGridViewImageCell).Value = System.Drawing.Image.FromStream(netStream)
                End If

                ''设置居中对齐
                grd.Rows(i).Cells(CESEnum_GridCol.downLoad).Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                ''设置居中对齐
                grd.Rows(i).Cells(CESEnum_GridCol.showInfo).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With

        Next
        ''调整行高
        FlushRows()

        ' Hands the pager the server's total count and the current page index.
        pg.ShowPageInfo("", cstPageSize, total, pageIndex)
    End Sub

    ''' <summary>
    ''' 获取网络图片数据流
    ''' </summary>
    ''' <param name="url">图片地址</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetNetImageStream(ByVal url As String) As IO.Stream
        Dim oStream As IO.Stream = Nothing

        ' A cached stream is reused and rewound so Image.FromStream reads it from the start again.
        If m_oNetImages.ContainsKey(url) Then
            oStream = m_oNetImages.Item(url)
            oStream.Position = 0
        Else
            Dim netRequest As System.Net.HttpWebRequest
            Dim netResp As System.Net.WebResponse = Nothing
            Dim buf() As Byte
            Dim size As Integer

            Try
                ''获取图片地址信息
                netRequest = System.Net.WebRequest.Create(url)
                ' Setting Proxy to Nothing sends the request directly, skipping any default proxy.
                netRequest.Proxy = Nothing
                netResp = netRequest.GetResponse

                ' ReDim with upper bound 4096 gives a 4097-byte buffer; the loop copies chunks
                ' until Read returns 0, and that last Write of 0 bytes adds nothing.
                ReDim buf(4096)
                ''获取图片信息
                oStream = New IO.MemoryStream
                Do
                    size = netResp.GetResponseStream.Read(buf, 0, buf.Length)
                    oStream.Write(buf, 0, size)
                Loop While size > 0
                oStream.Position = 0

                ' Only complete downloads are cached; a URL that failed is tried again the next
                ' time a page shows it.
                m_oNetImages.Add(url, oStream)

            Catch ex As Exception
                ' Any network or read error gives Nothing, which ShowPageData treats as no icon.
                oStream = Nothing

            Finally
                If netResp IsNot Nothing Then netResp.Close()
                netRequest = Nothing
            End Try
        End If

        Return oStream
    End Function

    ''' <summary>
    ''' 从Store.xml中获取商店地址信息
    ''' </summary>
    ''' <returns>True:成功 False：失败</returns>
    ''' <remarks></remarks>
    Private Function GetStoreUrl() As Boolean
        Dim oElmt As XmlElement
        Dim sPath As String
        Dim sName As String
        Dim oDoc As XmlDocument

        Try
            ' Expects root/server with apiRootUrl and rootUrl, child action elements named login
            ' and getBuyList with a url attribute, and root/token with a name attribute; a missing
            ' node raises an exception and the method returns False.
            sPath = AppDomain.CurrentDomain.BaseDirectory & "Store.xml"

            oDoc = New XmlDocument
            oDoc.Load(sPath)

            ''获取服务器节点信息
            oElmt = oDoc.SelectSingleNode("root/server")

            m_sApiRootUrl = oElmt.GetAttribute("apiRootUrl")
            m_sRootUrl = oElmt.GetAttribute("rootUrl")

            oElmt = oDoc.SelectSingleNode("root/server/action[@name = 'login']")
            m_sLoginUrl = oElmt.GetAttribute("url")

            oElmt = oDoc.SelectSingleNode("root/server/action[@name = 'getBuyList']")
            m_sGetBuyListUrl = oElmt.GetAttribute("url")

            If String.IsNullOrEmpty(m_sApiRootUrl) _
                    OrElse String.IsNullOrEmpty(m_sRootUrl) _
                    OrElse String.IsNullOrEmpty(m_sLoginUrl) _
                    OrElse String.IsNullOrEmpty(m_sGetBuyListUrl) Then
                Return False
            End If

            ' Read after the addresses are checked, yet a missing root/token element still makes
            ' the whole method return False.
            oElmt = oDoc.SelectSingleNode("root/token")
            sName = oElmt.GetAttribute("name")
            ' An empty name leaves m_sToken unset, so Load shows the login dialog.
            If Not String.IsNullOrEmpty(sName) Then
                m_sToken = ModEncrypt.DecryptMessage(sName, cstKey)
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' 将Token同步到Store.xml中
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateTokenToXml()
        Dim sPath As String
        Dim oDoc As XmlDocument
        Dim oRootElmt As XmlElement
        Dim oElmt As XmlElement

        sPath = AppDomain.CurrentDomain.BaseDirectory & "Store.xml"
        ' Without Store.xml the token is simply not saved.
        If Not IO.File.Exists(sPath) Then
            Exit Sub
        End If

        oDoc = New XmlDocument
        oDoc.Load(sPath)

        oRootElmt = oDoc.DocumentElement

        ' No Try here, so an exception from loading or finding root/token reaches the caller.
        oElmt = oDoc.SelectSingleNode("root/token")
        ' On logout m_sToken is empty, so the attribute is overwritten with the encryption of an
        ' empty string rather than removed.
        oElmt.SetAttribute("name", ModEncrypt.EncryptMessage(m_sToken, cstKey))

        oDoc.Save(sPath)
    End Sub

    ''' <summary>
    ''' 显示产品介绍
    ''' </summary>
    ''' <param name="html"></param>
    ''' <remarks></remarks>
    Private Sub ShowProductIntro(ByVal html As String)
        Dim dlg As New frmPub_WebBrowser

        ' Receives the intro HTML from the hidden info column of the clicked row.
        dlg.ShowAndReturn(html)

        dlg = Nothing
    End Sub

    ''' <summary>
    ''' 导入【模板或应用】
    ''' </summary>
    ''' <param name="url">文件下载地址</param>
    ''' <remarks></remarks>
    Private Sub Import(ByVal url As String)

        ''产品购买后导入功能如果在客户端导入，
        ''应用需要在服务器执行还原，所以需要提示用户在服务器安装可以选择下载 
        ''注：模板导入不受此限制
        If EchoMsg(LoadResString("R61811", "确定要下载并导入到当前应用中吗？"), QuestionStyle) = DialogResult.No Then
            Exit Sub
        End If

        ' Applications are restored into the server database, so they may only be imported on the
        ' machine the current connection points to; templates skip this check.
        If CurrentProductType() = CESEnum_StoreProductType.app AndAlso _
            ComputerHelper.IsLocalHost(g_newConnState.server) = False Then
            EchoMsg(LoadResString("R61812", "请在服务端所在机器上下载并导入应用。"))
            Exit Sub
        End If

        Dim dftFilePath As String
        dftFilePath = SettingXmlHelper.GetDftPath(CESEnum_pathType.ExportTmpPath)

        Dim dlg As New ESFolderBrowserDialog
        dlg.DirectoryPath = dftFilePath
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            ' Adds a trailing backslash when missing; the token is added with "&", so the product
            ' URL is expected to carry a query string already.
            dftFilePath = dlg.DirectoryPath & IIf(dlg.DirectoryPath.EndsWith("\"), "", "\")
            DownLoad(String.Format(url & "&QZApp_token={0}", m_sToken), dftFilePath)
        End If
    End Sub

    Private Sub DownLoad(ByVal url As String, ByVal path As String)
        Try
            ' Named after the current row's product, e.g. folder C:\Tmp\ and name Demo download to
            ' C:\Tmp\Demo.zip and unpack into C:\Tmp\Demo\.
            Dim sPath As String = path & grd.Text(grd.CurrentRowIndex, CESEnum_GridCol.name) & "\"
            Dim sFile As String = path & grd.Text(grd.CurrentRowIndex, CESEnum_GridCol.name) & ".zip"

            Dim dlg As New frmPub_StoreDownLoad
            If dlg.ShowAndReturn(url, sFile) = DialogResult.OK Then
                If CurrentProductType() = CESEnum_StoreProductType.app Then
                    If Not EchoMsg(LoadResString("R61813", "下载完成，恢复应用系统是一个关键操作，是否立即覆盖到当前应用？"), QuestionStyle) = DialogResult.Yes Then
                        Exit Sub
                    End If
                Else
                    If Not EchoMsg(LoadResString("R61814", "下载完成，是否立即导入到当前应用中？"), QuestionStyle) = DialogResult.Yes Then
                        Exit Sub
                    End If
                End If

                DeCompressFile(sFile, sPath)
                If CurrentProductType() = CESEnum_StoreProductType.app Then
                    ' The first .bak found by the depth-first search in GetFile is the backup that
                    ' gets restored.
                    Dim sSbakPath As String = GetFile(sPath, "*.bak")
                    '还原数据
                    Dim oRestore As New cESRestore
                    oRestore.Connect(g_newConnState, "", "")
                    ' Restores over the database of the currently logged-in application.
                    If Not oRestore.RestoreDB(g_newConnState.loginInfo.appId, sSbakPath) Then
                        EchoError(oRestore.ErrNumber, oRestore.ErrDescription, Me.Text, True, 0)
                        Exit Sub
                    End If

                    '升级
                    RunCmd("ESUpgradeDB", True)

                    ' Fixed two-second pause after starting ESUpgradeDB, before the completion
                    ' message.
                    Threading.Thread.Sleep(2000)
                    EchoMsg(LoadResString("R61815", "导入完成"))
                Else
                    ' If the archive holds no .esx file, nothing is imported and no message is
                    ' shown.
                    Dim sEsxPath As String = GetFile(sPath, "*.esx")
                    If Not String.IsNullOrEmpty(sEsxPath) Then
                        CesControl.ImportTmps(sEsxPath)
                    End If
                End If
            Else
                EchoError(-1, LoadResString("R61816", "下载失败"), Me.Text, True, 0)
            End If

            dlg = Nothing
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first search: files matching the pattern in dir win first, then each subdirectory in
    ''' the order GetDirectories returns; an empty dir or a missing directory returns "".
    ''' </summary>
    Private Function GetFile(ByVal dir As String, ByVal fileType As String) As String
        Dim rtn As String = ""

        If String.IsNullOrEmpty(dir) Then
            Return rtn
        End If
        Dim di As IO.DirectoryInfo = New System.IO.DirectoryInfo(dir)
        Try
            Dim files As IO.FileInfo() = di.GetFiles(fileType)
            If files.Length > 0 Then
                Return files(0).FullName
            End If
            Dim dirs As IO.DirectoryInfo() = di.GetDirectories()
            For Each dirNew As IO.DirectoryInfo In dirs
                rtn = GetFile(dirNew.FullName, fileType)
                If Not String.IsNullOrEmpty(rtn) Then
                    Return rtn
                End If
            Next
        Catch ex As System.IO.DirectoryNotFoundException
            Return ""
        End Try
        Return rtn
    End Function

    ''' <summary>
    ''' 获取当前产品类型
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>目前只有模板与应用两种</remarks>
    Private Function CurrentProductType() As CESEnum_StoreProductType
        '这里面index的顺序一定要与Tab中的顺序一致
        Select Case tabStore.SelectedIndex
            ' Index 0 is templates and 1 is applications; any other index falls back to templates.
            Case 0
                Return CESEnum_StoreProductType.tmp
            Case 1
                Return CESEnum_StoreProductType.app
            Case Else
                Return CESEnum_StoreProductType.tmp
        End Select
    End Function

#End Region

#Region "控件事件"

    Private Sub tabStore_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabStore.SelectedIndexChanged
        ' Switching tabs reloads page 1 for the other product type.
        ShowPageData(1, cstPageSize)
    End Sub

    Private Sub grd_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellClick
        ' Header clicks arrive with row index -1.
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        If e.ColumnIndex = CESEnum_GridCol.downLoad Then
            ' Reads the hidden download URL column of the clicked row.
            Import(grd.Rows(e.RowIndex).Cells(CESEnum_GridCol.downLoadUrl).Value.ToString)

        ElseIf e.ColumnIndex = CESEnum_GridCol.showInfo Then
            ShowProductIntro(grd.Rows(e.RowIndex).Cells(CESEnum_GridCol.info).Value.ToString)
        End If

    End Sub

    Private Sub pg_PageIndexChanged(ByVal pageIndex As Integer, ByVal pageSize As Integer) Handles pg.PageIndexChanged
        '在窗体加载事件里初始化Page组件时，会自动触发PageIndexChanged事件
        '这时不能调用更新数据， 否则会调用两次，在窗体事件load中会再调用一次
        If m_bLoadedForm Then
            ShowPageData(pageIndex, cstPageSize)
        End If
    End Sub

    Private Sub lblLogout_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLogout.LinkClicked
        ' Clears the token, saves it to Store.xml and closes the dialog.
        m_sToken = ""
        UpdateTokenToXml()
        Me.Close()
    End Sub

#End Region

End Class
End Namespace
