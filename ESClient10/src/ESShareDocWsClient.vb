' Keeps one workbook record (the rcId) in step with a document-sharing server over a WebSocket, so
' that opening and saving it are granted by the server one client at a time. The public calls
' follow the session in order: OnCaseOpen connects and asks until the server unlocks the record,
' then OnCaseOpenEnd confirms the open and enables reconnecting. OnCaseSaveBegin, then
' OnCaseSaveEnd or OnCaseSaveCancel, bracket a save, and OnCaseClose stops reconnecting and closes
' the socket. Each request is a ShareDocData serialized to JSON, encrypted and sent; replies
' arrive on the socket's event thread, are decrypted into _returnWsData, and release the blocked
' caller through the shared AutoResetEvent. A save by another client that the server pushes is
' handed to the applyUpdStack callback.
Imports WebSocket4Net
Imports SuperSocket.ClientEngine
Imports Newtonsoft.Json
Imports Pub = ESCore3.Public

Public Class ESShareDocWsClient

    ''' <summary>
    ''' Created in OnCaseOpen; every other public method reads its State first, so they can only run
    ''' after OnCaseOpen.
    ''' </summary>
    Private _webSocket As WebSocket4Net.WebSocket = Nothing
    ''' <summary>
    ''' An AutoResetEvent: each Set releases one WaitOne and resets itself, so one reply wakes one
    ''' request loop.
    ''' </summary>
    Private _waitHandle As Threading.EventWaitHandle = New Threading.AutoResetEvent(False)
    ''' <summary>
    ''' Latest reply, written by the message and error handlers on the socket's thread and read by
    ''' the request loops after WaitOne returns.
    ''' </summary>
    Private _returnWsData As ShareDocData
    ''' <summary>
    ''' True while a connection attempt is pending; the open loops poll it, and the Opened and Error
    ''' handlers clear it.
    ''' </summary>
    Private _inWattingOpen As Boolean = False
    ''' <summary>
    ''' Set just before a request that expects a reply; the handlers signal the wait handle only
    ''' while it is true and clear it, so one reply signals once.
    ''' </summary>
    Private _inWattingReceive As Boolean = False
    Private _rcId As String
    Private _sesId As String
    Private _sesToken As String
    ''' <summary>
    ''' Receives the rcId, update id and update stack when the server reports a save made elsewhere.
    ''' </summary>
    Private _evtApplyUpdStack As PubDelegate.dl_3(Of String, Integer, String)
    ''' <summary>
    ''' Turned on by OnCaseOpenEnd and off by OnCaseClose; only while it is on does the Closed
    ''' handler reconnect and register again.
    ''' </summary>
    Private m_bNeedReConn = False
    Private m_waittingThread As Threading.Thread
    Private m_reopenThread As Threading.Thread
    ''' <summary>
    ''' Lock and Unlock are the server's answers to open and save requests; OpError and OpUnknow are
    ''' also set locally to mean a failed or missing reply.
    ''' </summary>
    Public Enum OpType
        OpError = -1
        OpUnknow = 0
        OpOpenXlBookBegin = 1
        OpOpenXlBookEnd = 2
        OpSaveXlBookBegin = 3
        OpSaveXlBookEnd = 4
        OpCloseXlBook = 5 '关闭单子
        OpSaveXlBookCancel = 6 '保存请求被撤消（客户端请求保存出错）
        OpXlBookLock = 21
        OpXlBookUnlock = 22
    End Enum

    Public Enum Enum_DataFormat
        DataFormatIsJson = 1 '这个要放在第一个，否则默认传的0就是第一个。
    End Enum
    Public Enum Enum_TransDataType
        DataIsShareDocData = 1 '这个要放在第一个，否则默认传的0就是第一个。
    End Enum
    ''' <summary>
    ''' Message body sent and received as JSON; DB is filled from the current connection state when
    ''' empty.
    ''' </summary>
    Public Structure ShareDocData
        Dim Op As OpType
        Dim RcId As String
        Dim SesId As String
        Dim SesToken As String
        Dim Created As DateTime
        Dim RcUpdId As Integer
        Dim XlBookUpdStack As String
        Dim DB As String
    End Structure
    Public Structure TransData
        Dim TransDataType As Enum_TransDataType
        Dim Encoded As Boolean
        Dim Ziped As Boolean
        Dim Data As String
        Dim DataFormat As Enum_DataFormat
    End Structure

    ''' <summary>
    ''' Open returns before the connection exists, so this polls the flag once a second while
    ''' pumping Windows messages, until Opened or Error clears it; callers must check State
    ''' afterwards, since an error also ends the wait.
    ''' </summary>
    Private Sub OpenWs()
        ' Stops an earlier counter thread so only one counter shows at a time.
        If Me.m_waittingThread IsNot Nothing Then
            m_waittingThread.Abort()
        End If
        _inWattingOpen = True
        Dim tWait As New Threading.Thread(AddressOf ShowWaitting)
        Me.m_waittingThread = tWait
        tWait.IsBackground = True
        tWait.Start()
        _webSocket.Open()
        While _inWattingOpen
            Threading.Thread.Sleep(1000)
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub
    ''' <summary>
    ''' 注册成功返回true
    ''' </summary>
    Private Function RegsiterRcId(onOpenCase As Boolean) As Boolean
        ' Unlock returns True; Lock waits one second and asks again; Unknown or Error returns
        ' False while opening, but when called with False it asks again at once.
        While (True)
            '发送给服务端的数据
            _returnWsData.Op = OpType.OpUnknow
            _inWattingReceive = True
            sendWsDataToServer(New ShareDocData With {.Op = OpType.OpOpenXlBookBegin,
                                                          .RcId = _rcId, .SesId = _sesId,
                                                          .SesToken = _sesToken, .Created = DateTime.Now,
                                                          .XlBookUpdStack = ""})
            ' Blocks until the message or error handler sets the event.
            Me._waitHandle.WaitOne()
            If _returnWsData.Op = OpType.OpXlBookUnlock Then
                InvokeShowMessage("可以打开表单")
                Return True
            ElseIf _returnWsData.Op = OpType.OpXlBookLock Then
                InvokeShowMessage("表单被锁，等一会打开")
                Threading.Thread.Sleep(1000)
            ElseIf _returnWsData.Op = OpType.OpUnknow OrElse _returnWsData.Op = OpType.OpError Then
                If onOpenCase Then
                    Return False
                End If
            End If
        End While
        Return False
    End Function
    ''' <summary>
    ''' 开始打开时返回True, 表单被占用稍后再试.
    ''' </summary>
    ''' <param name="shareDocServer">ShareDocSrv的服务器地址例local</param>
    Public Function OnCaseOpen(shareDocServer As String, rcId As String, sesId As String, sesToken As String, applyUpdStack As PubDelegate.dl_3(Of String, Integer, String)) As Boolean
        Try
            _rcId = rcId
            _sesId = sesId
            _sesToken = sesToken
            _evtApplyUpdStack = applyUpdStack
            _webSocket = New WebSocket4Net.WebSocket("ws://" + shareDocServer + "/ws")
            AddHandler _webSocket.Opened, AddressOf WebSocket4Net_Opened
            AddHandler _webSocket.MessageReceived, AddressOf WebSocket4Net_MessageReceived
            AddHandler _webSocket.Error, AddressOf WebSocket4Net_Error
            _webSocket.NoDelay = True
            AddHandler _webSocket.Closed, AddressOf WebSocket4Net_Closed
            OpenWs()
            ' OpenWs also returns after an error, so the socket state decides the result.
            If _webSocket.State <> WebSocketState.Open Then
                Return False
            End If
            If Not RegsiterRcId(True) Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Pub.CesDebug.UnitTest_DEBUG("OnCaseOpen:" + ex.Message, "ces_cax_log.txt", True, "")
        End Try
        Return False
    End Function
    ''' <summary>
    ''' OnCaseOpenSuccess
    ''' </summary>
    Public Sub OnCaseOpenEnd()
        Try
            If _webSocket.State <> WebSocketState.Open Then
                Return
            End If

            ' Sent without session id or token; the later messages carry only the rcId.
            sendWsDataToServer(New ShareDocData With {.Op = OpType.OpOpenXlBookEnd, .RcId = _rcId,
                                                     .SesId = "", .SesToken = "", .Created = DateTime.Now,
                                                     .XlBookUpdStack = ""})
            ' From here on, a dropped socket is reopened and the record registered again.
            m_bNeedReConn = True
        Catch ex As Exception
            Pub.CesDebug.UnitTest_DEBUG("OnCaseOpenEnd error:" + ex.Message, "ces_cax_log.txt", True, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs on a background thread and shows the number of seconds waited until the open flag is
    ''' cleared.
    ''' </summary>
    Private Sub ShowWaitting()
        Dim i As Integer = 1
        While _inWattingOpen
            InvokeShowMessage("连接中..." + i.ToString())
            i += 1
            Threading.Thread.Sleep(1000)
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub
    ''' <summary>
    ''' Returns True once the server unlocks. On a lock or an error it asks again after one second,
    ''' and it returns False when the socket is not open or through an exception.
    ''' </summary>
    Public Function OnCaseSaveBegin() As Boolean
        Try
            While (True)
                If _webSocket.State <> WebSocketState.Open Then
                    Return False
                End If
                '发送给服务端的数据
                _inWattingReceive = True
                sendWsDataToServer(New ShareDocData With {.Op = OpType.OpSaveXlBookBegin, .RcId = _rcId,
                                                         .SesId = "", .SesToken = "", .Created = DateTime.Now,
                                                         .XlBookUpdStack = ""})
                ' Any other reply shows the op number and loops straight back to send the request
                ' again, without a pause.
                Me._waitHandle.WaitOne()
                If _returnWsData.Op = OpType.OpXlBookUnlock Then
                    InvokeShowMessage(String.Format("可以保存，开始保存{0}", _rcId))
                    Return True
                ElseIf _returnWsData.Op = OpType.OpXlBookLock Then
                    InvokeShowMessage("表单被锁，等一会重新请求保存")
                    Threading.Thread.Sleep(1000)
                ElseIf _returnWsData.Op = OpType.OpError Then
                    InvokeShowMessage("发送出错了，等一会重新请求保存")
                    Threading.Thread.Sleep(1000)
                Else
                    InvokeShowMessage("未处理的op：" & CInt(_returnWsData.Op))
                End If
            End While
        Catch ex As Exception
            Pub.CesDebug.UnitTest_DEBUG("OnCaseSaveBegin error:" + ex.Message, "ces_cax_log.txt", True, "")
        End Try
        Return False
    End Function
    Public Sub OnCaseSaveCancel()
        Try
            ' If the socket dropped, it is reopened here, with a spin of 1 ms sleeps that ends
            ' when it opens or when Error clears the flag; if it is still not open, nothing is
            ' sent.
            If _webSocket.State <> WebSocketState.Open Then
                _inWattingOpen = True
                _webSocket.Open()
                Dim i As Integer = 1
                While _inWattingOpen AndAlso _webSocket.State <> WebSocketState.Open
                    InvokeShowMessage("连接中..." & i)
                    ' Increments the counter shown in the next message; the Math.Max result is
                    ' discarded.
                    Math.Max(Threading.Interlocked.Increment(i), i - 1)
                    Threading.Thread.Sleep(1)
                End While
                If _webSocket.State <> WebSocketState.Open Then Return

            End If
            ' Tells the server the save request is withdrawn; no reply is awaited.
            sendWsDataToServer(New ShareDocData With {.Op = OpType.OpSaveXlBookCancel, .RcId = _rcId,
                                                     .SesId = "", .SesToken = "", .Created = DateTime.Now})

        Catch ex As Exception
            Pub.CesDebug.UnitTest_DEBUG("OnCaseSaveEnd error:" + ex.Message, "ces_cax_log.txt", True, "")
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same reopen step as OnCaseSaveCancel, then sends the new update id and update stack
    ''' with the end-of-save marker, without waiting for a reply.
    ''' </summary>
    Public Sub OnCaseSaveEnd(updId As Integer, updStack As String)
        Try
            If _webSocket.State <> WebSocketState.Open Then
                _inWattingOpen = True
                _webSocket.Open()
                Dim i As Integer = 1
                ' This spins with 1 ms sleeps until the state becomes Open or the attempt fails.
                While _inWattingOpen AndAlso _webSocket.State <> WebSocketState.Open
                    InvokeShowMessage("连接中..." & i)
                    Math.Max(Threading.Interlocked.Increment(i), i - 1)
                    Threading.Thread.Sleep(1)
                End While
                If _webSocket.State <> WebSocketState.Open Then Return
            End If
            '发送给服务端的数据
            sendWsDataToServer(New ShareDocData With {.Op = OpType.OpSaveXlBookEnd, .RcId = _rcId,
                                                     .SesId = "", .SesToken = "", .Created = DateTime.Now,
                                                     .RcUpdId = updId, .XlBookUpdStack = updStack})

        Catch ex As Exception
            Pub.CesDebug.UnitTest_DEBUG("OnCaseSaveEnd error:" + ex.Message, "ces_cax_log.txt", True, "")
        End Try
    End Sub
    Public Sub OnCaseClose()
        Try
            ' Cleared first so the Closed event raised by Close below does not start a reconnect.
            Me.m_bNeedReConn = False
            If _webSocket.State <> WebSocketState.Open Then
                Return
            End If
            '发送给服务端的数据
            sendWsDataToServer(New ShareDocData With {.Op = OpType.OpCloseXlBook, .RcId = _rcId,
                                                     .SesId = "", .SesToken = "", .Created = DateTime.Now,
                                                     .XlBookUpdStack = ""})
            ' Gives the close message a second to go out before the socket is closed.
            Threading.Thread.Sleep(1000)
            _webSocket.Close()
        Catch ex As Exception
            Pub.CesDebug.UnitTest_DEBUG("OnCaseClose error:" + ex.Message, "ces_cax_log.txt", True, "")
        End Try
    End Sub
    Private Const cstCiper As String = "YOUR_SM4_KEY"
    ''' <summary>
    ''' Fills DB, serializes, encrypts with the constant that the receive handler also uses to
    ''' decrypt, and sends; send errors are only logged.
    ''' </summary>
    Private Sub sendWsDataToServer(wsData As ShareDocData)
        Try
            If String.IsNullOrEmpty(wsData.DB) Then
                wsData.DB = modESXlMain.g_newConnState.db
            End If
            Dim str As String = JsonConvert.SerializeObject(wsData)
            Dim strEncrypt As String = DBHelper.EncryptSM4(str, cstCiper)
            _webSocket.Send(strEncrypt)
            ' ShareDocData is a structure, so this is a copy, and masking its token for the log
            ' leaves the sent data as it was.
            Dim logData As ShareDocData = wsData
            If Not String.IsNullOrEmpty(logData.SesToken) Then logData.SesToken = "***"
            InvokeShowMessage("客户端发送数据:" + JsonConvert.SerializeObject(logData))
        Catch ex As Exception
            Pub.CesDebug.UnitTest_DEBUG("sendWsDataToServer error:" + ex.Message, "ces_cax_log.txt", True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the flag ends the polling loop in OpenWs or in the save methods.
    ''' </summary>
    Private Sub WebSocket4Net_Opened(sender As Object, e As EventArgs)
        If _inWattingOpen Then
            _inWattingOpen = False
        End If
        InvokeShowMessage("WebSocket 连接成功！" + _webSocket.State.ToString())
    End Sub

    ''' <summary>
    ''' Only replies that decrypt to nothing, Lock, Unlock, OpSaveXlBookEnd or a parse failure
    ''' release a waiting request; any other op returns without signaling.
    ''' </summary>
    Private Sub WebSocket4Net_MessageReceived(sender As Object, e As WebSocket4Net.MessageReceivedEventArgs)
        Try
            InvokeShowMessage(String.Format("WebSocket 回复数据:{0}！", e.Message))

            '解析服务端发来的Json数据：
            Dim strDecipher As String = DBHelper.DecryptSM4(e.Message, cstCiper)
            ' Data that cannot be decrypted counts as an error for the waiting loop.
            If String.IsNullOrEmpty(strDecipher) Then
                _returnWsData.Op = OpType.OpError
                If _inWattingReceive Then
                    Me._inWattingReceive = False
                    Me._waitHandle.Set()
                End If
                Return
            End If
            Dim retData = JsonConvert.DeserializeObject(Of ShareDocData)(strDecipher)
            _returnWsData = retData
            '获取服务端返回的WebSocketData :
            If retData.Op = OpType.OpSaveXlBookEnd Then
                InvokeShowMessage("从服务端返回：别人保存了。")
                '回到主线程，要求顶事务：
                Try
                    ' BeginInvoke runs the callback on another thread, so the socket thread is not
                    ' held by applying the update; a failure to start it is ignored.
                    Me._evtApplyUpdStack.BeginInvoke(retData.RcId, retData.RcUpdId, retData.XlBookUpdStack, Nothing, Nothing)
                Catch ex As Exception

                End Try
                If _inWattingReceive Then
                    Me._inWattingReceive = False
                    Me._waitHandle.Set()
                End If
                Return
            ElseIf retData.Op = OpType.OpXlBookUnlock OrElse retData.Op = OpType.OpXlBookLock Then
                If _inWattingReceive Then
                    Me._inWattingReceive = False
                    Me._waitHandle.Set()
                End If
                Return
            End If
            Return
        Catch ex As Exception
            ' A parse failure is reported as OpError, and the waiter is released after the Catch.
            Me._returnWsData.Op = OpType.OpError
            Pub.CesDebug.UnitTest_DEBUG("MessageReceived error:" + ex.Message, "ces_cax_log.txt", True, "")
        End Try
        If _inWattingReceive Then
            Me._inWattingReceive = False
            Me._waitHandle.Set()
        End If

    End Sub
    Public errNumber As Integer = 0
    Public errDesc As String = ""
    ''' <summary>
    ''' Marks the reply as an error and ends both a pending open wait and a pending reply wait, so
    ''' each loop sees OpError.
    ''' </summary>
    Private Sub WebSocket4Net_Error(sender As Object, e As ErrorEventArgs)
        Try
            InvokeShowMessage(String.Format("WebSocket 出错了:{0}！", e.Exception.Message))
            Me._returnWsData.Op = OpType.OpError
            If _inWattingOpen Then
                _inWattingOpen = False
            End If
            If _inWattingReceive Then
                Me._inWattingReceive = False
                Me._waitHandle.Set()
            End If
        Catch ex As Exception
            Pub.CesDebug.UnitTest_DEBUG("WsError:" + ex.Message, "ces_cax_log.txt", True, "")
        End Try

    End Sub
    ''' <summary>
    ''' 影响WebSocket4Net_Closed的未添加，因为尚没出现状况.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub WebSocket4Net_Closed(sender As Object, e As EventArgs)
        ' When reconnecting is on, OpenWs runs on a new thread and Join blocks this handler until
        ' the attempt ends; on success it registers again with onOpenCase False, which keeps
        ' asking until unlocked, and then repeats the open-end message.
        Try
            InvokeShowMessage("WebSocket 关闭了")
            If m_bNeedReConn Then
                If Me.m_reopenThread IsNot Nothing Then
                    m_reopenThread.Abort()
                End If
                Dim t As New Threading.Thread(AddressOf OpenWs)
                Me.m_reopenThread = t
                t.IsBackground = True
                t.Start()
                t.Join()
                If _webSocket.State = WebSocketState.Open Then
                    RegsiterRcId(False)
                    '发送给服务端的数据
                    sendWsDataToServer(New ShareDocData With {.Op = OpType.OpOpenXlBookEnd, .RcId = _rcId,
                                                             .SesId = "", .SesToken = "", .Created = DateTime.Now,
                                                             .XlBookUpdStack = ""})
                End If
            End If
        Catch ex As Exception
            Pub.CesDebug.UnitTest_DEBUG("WsClosed error:" + ex.Message, "ces_cax_log.txt", True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Any exception from the display is swallowed, so showing a message never breaks a socket
    ''' handler.
    ''' </summary>
    Private Sub InvokeShowMessage(s As String)
        '如果是关闭时不会弹出窗体
        Try
            EsXlUI.CMControl.ShowDebugMsg(s)
        Catch ex As Exception

        End Try

    End Sub
End Class
