' Tests the add-in's shared form editing against a minimal WebSocket listener that runs on a
' background thread in the test. The listener reads the handshake and then each masked text frame.
' It deciphers the frame's JSON, records its Op, and answers opens and save begins so the blocked
' client can go on. After the open it pushes another user's save notice, which must reach the
' client's callback. The first test checks the Op order, the session fields and the notice. The
' second checks that every call returns when nothing listens.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports CLDBCommon
Imports ESClient10
Imports Newtonsoft.Json

''' <summary>
''' Shared editing of a form: ESShareDocHelper's client against a small WebSocket listener on
''' port 8792 (ES_ShareDocSetting points it there), frames enciphered with SM4 under the client's key.
''' </summary>
<Collection("addin")>
Public Class ShareDocTests
    ''' <summary>
    ''' Frames in both directions are SM4-enciphered under this key, so it has to match the key the
    ''' client enciphers with.
    ''' </summary>
    Private Const cKey As String = "YOUR_SM4_KEY"
    ''' <summary>
    ''' Op of each text frame in arrival order; the first test expects 1, 2, 3, 5 (open, open end,
    ''' save begin, close).
    ''' </summary>
    Private ReadOnly m_lOps As New List(Of Integer)
    Private m_sOpen As String

    <Fact>
    Public Sub FormOpenedSavedAndClosedThroughTheServer()
        ' The database, session id and token set here travel in the open request; the listener
        ' joins them as "ESApp|t_sd|tok".
        g_newConnState = New CESTypeConnState() With {.db = "ESApp"}
        g_newConnState.loginInfo.sesId = "t_sd"
        g_newConnState.loginInfo.authToken = "tok"
        Dim lsn As New TcpListener(IPAddress.Loopback, 8792)
        lsn.Start()
        ' Background, so a listener still blocked in AcceptTcpClient or ReadByte cannot keep the
        ' test process alive.
        Dim srv As New Threading.Thread(Sub() Serve(lsn)) With {.IsBackground = True}
        srv.Start()
        Dim applied As String = Nothing
        Dim got As New Threading.ManualResetEvent(False)
        ' Switches shared editing on and points it at the listener; the Finally block restores the
        ' row even when an assertion fails.
        AddinJobTests.Exec("update ESSystem.ES_ShareDocSetting set UseShareDoc=1,ServerUrl='127.0.0.1:8792' where Id=1")
        Dim err As Exception = Nothing
        ' The client runs on its own thread so the test can bound its wait with Join; any
        ' exception is kept in err and rethrown on the test thread to fail the test.
        Dim job As New Threading.Thread(Sub()
                                            Try
                                                Dim h As New ESShareDocHelper
                                                ' The callback gets the fields of the listener's Op
                                                ' 4 frame: RC1, 7 and s1 become "RC1/7/s1".
                                                Assert.True(h.OnCaseOpen("RC1", Sub(rc, upd, stack)
                                                                                    applied = rc & "/" & upd & "/" & stack
                                                                                    got.Set()
                                                                                End Sub))
                                                h.OnCaseOpenEnd("RC1")
                                                ' The notice is sent only in reply to the Op 2 frame
                                                ' of OnCaseOpenEnd, so this waits for that round
                                                ' trip.
                                                Assert.True(got.WaitOne(5000))
                                                Assert.True(h.OnCaseSaveBegin("RC1"))
                                                h.OnCaseClose("RC1")
                                            Catch ex As Exception
                                                err = ex
                                            End Try
                                        End Sub) With {.IsBackground = True}
        Try
            ' The client waits for each answer without a time limit: a test that gets none fails after 20 s.
            job.Start()
            Assert.True(job.Join(20000), "no answer in 20 s")
            If err IsNot Nothing Then Throw err
            ' Gives the listener time to record the close frame (Op 5) before m_lOps is compared.
            srv.Join(5000)
            Assert.Equal("RC1/7/s1", applied)
            Assert.Equal({1, 2, 3, 5}, m_lOps)
            Assert.Equal("ESApp|t_sd|tok", m_sOpen)
        Finally
            AddinJobTests.Exec("update ESSystem.ES_ShareDocSetting set UseShareDoc=0,ServerUrl='' where Id=1")
            lsn.Stop()
        End Try
    End Sub

    ''' <summary>With the server out of reach a save waits for no answer and no connection: it is not begun, its cancel and end return.</summary>
    <Fact>
    Public Sub SaveWithTheServerOutOfReachReturns()
        g_newConnState = New CESTypeConnState() With {.db = "ESApp"}
        Dim ws As New ESShareDocWsClient, opened As Boolean = True, begun As Boolean = True
        Dim job As New Threading.Thread(Sub()
                                            ' Nothing listens on port 8793 here, so the open
                                            ' fails; the following calls must still return rather
                                            ' than block.
                                            opened = ws.OnCaseOpen("127.0.0.1:8793", "RC2", "t_sd", "tok", Nothing)
                                            begun = ws.OnCaseSaveBegin()
                                            ws.OnCaseSaveCancel()
                                            ws.OnCaseSaveEnd(7, "s1")
                                        End Sub) With {.IsBackground = True}
        job.Start()
        Assert.True(job.Join(20000), "no end in 20 s")
        Assert.False(opened)
        Assert.False(begun)
    End Sub

    ''' <summary>Answers the handshake, unlocks each open/save request, and after the open tells of another user's save.</summary>
    Private Sub Serve(ByVal lsn As TcpListener)
        Try
            Using c = lsn.AcceptTcpClient(), s = c.GetStream()
                Dim req As New StringBuilder
                ' Reads the upgrade request one byte at a time until the blank line that ends its
                ' headers.
                While Not req.ToString().EndsWith(vbCrLf & vbCrLf)
                    req.Append(ChrW(s.ReadByte()))
                End While
                Dim key = Text.RegularExpressions.Regex.Match(req.ToString(), "Sec-WebSocket-Key: *(\S+)").Groups(1).Value
                ' The accept value is the Base64 SHA-1 of the client's key followed by the
                ' protocol's fixed GUID; a client checks it before sending frames.
                Dim acc = Convert.ToBase64String(System.Security.Cryptography.SHA1.Create().ComputeHash(Encoding.ASCII.GetBytes(key & "258EAFA5-E914-47DA-95CA-C5AB0DC85B11")))
                Dim hs = Encoding.ASCII.GetBytes("HTTP/1.1 101 Switching Protocols" & vbCrLf & "Upgrade: websocket" & vbCrLf & "Connection: Upgrade" & vbCrLf & "Sec-WebSocket-Accept: " & acc & vbCrLf & vbCrLf)
                s.Write(hs, 0, hs.Length)
                Do
                    ' Masking off bit 7 drops the mask flag. A value of 126 means the length is in
                    ' the next two bytes, big-endian: bytes 1 and 44 give 300.
                    Dim b0 = s.ReadByte(), n As Long = s.ReadByte() And 127
                    If n = 126 Then n = s.ReadByte() * 256 + s.ReadByte()
                    ' Client frames are always masked: each payload byte i is XORed with mask byte
                    ' i Mod 4.
                    Dim m(3) As Byte, p(CInt(n) - 1) As Byte
                    For i = 0 To 3
                        m(i) = CByte(s.ReadByte())
                    Next
                    For i = 0 To CInt(n) - 1
                        p(i) = CByte(s.ReadByte() Xor m(i Mod 4))
                    Next
                    ' Only text frames (opcode 1) carry requests; a close or any other opcode ends
                    ' the exchange.
                    If (b0 And 15) <> 1 Then Exit Do
                    Dim d = JsonConvert.DeserializeObject(Of ESShareDocWsClient.ShareDocData)(DBHelper.DecryptSM4(Encoding.UTF8.GetString(p), cKey))
                    m_lOps.Add(d.Op)
                    If d.Op = 1 Then m_sOpen = d.DB & "|" & d.SesId & "|" & d.SesToken
                    ' The Op 22 answer releases the client, which waits without limit after an
                    ' open or save begin.
                    If d.Op = 1 OrElse d.Op = 3 Then Send(s, "{""Op"":22,""RcId"":""RC1""}")
                    If d.Op = 2 Then Send(s, "{""Op"":4,""RcId"":""RC1"",""RcUpdId"":7,""XlBookUpdStack"":""s1""}")
                    If d.Op = 5 Then Exit Do
                Loop
            End Using
        Catch ex As Exception
            ' a stopped listener or a dropped connection ends the exchange; the test sees what arrived
        End Try
    End Sub

    ''' <summary>
    ''' Server frames go unmasked. &amp;H81 marks a final text frame, and a payload of 126 bytes or
    ''' more is sent as 126 plus a two-byte length, so 300 becomes 126, 1, 44.
    ''' </summary>
    Private Shared Sub Send(ByVal s As NetworkStream, ByVal json As String)
        Dim p = Encoding.UTF8.GetBytes(DBHelper.EncryptSM4(json, cKey))
        Dim f As New List(Of Byte) From {&H81}
        If p.Length < 126 Then f.Add(CByte(p.Length)) Else f.AddRange({126, CByte(p.Length >> 8), CByte(p.Length And 255)})
        f.AddRange(p)
        s.Write(f.ToArray(), 0, f.Count)
    End Sub
End Class
