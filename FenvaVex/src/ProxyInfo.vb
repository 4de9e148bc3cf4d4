Namespace FenvaVex
''' <summary>How the client reaches its server: directly (0) or through an HTTP proxy (1).</summary>
Public Enum ProxyType
    None = 0
    Http = 1
End Enum

''' <summary>The proxy the client connects through; frmPub_LoginProp edits it in place.</summary>
Public Class ProxyInfo
    Public type As ProxyType
    Public server As String = ""
    Public port As Integer
    Public userName As String = ""
    Public userPwd As String = ""

    Public Sub New()
    End Sub

    Public Sub New(ByVal type As ProxyType, ByVal server As String, ByVal port As Integer, ByVal userName As String, ByVal userPwd As String)
        Me.type = type
        Me.server = server
        Me.port = port
        Me.userName = userName
        Me.userPwd = userPwd
    End Sub
End Class

''' <summary>
''' The client's connection to its server ("host:port"), directly or through the proxy; Shakehand
''' checks that the server answers.
''' </summary>
Public Class DBAgent
    Private m_sAddr As String = ""
    Private m_oProxy As New ProxyInfo
    Public ErrNum As Integer
    Public ErrDesc As String = ""

    Public Sub Init(ByVal addr As String, ByVal proxy As ProxyInfo, ByVal token As String, ByVal isWeb As Boolean, ByVal st As Object)
        m_sAddr = addr
        If proxy IsNot Nothing Then m_oProxy = proxy
    End Sub

    ''' <summary>
    ''' Opens a connection to the server; through an HTTP proxy it asks the proxy to CONNECT to
    ''' the server. False with ErrNum/ErrDesc when that fails.
    ''' </summary>
    Public Function Shakehand() As Boolean
        ErrNum = 0
        ErrDesc = ""
        Dim host As String = m_sAddr.Substring(0, m_sAddr.LastIndexOf(":"c))
        Dim port As Integer = CInt(m_sAddr.Substring(m_sAddr.LastIndexOf(":"c) + 1))
        Try
            Using tcp As New Net.Sockets.TcpClient
                If m_oProxy.type = ProxyType.None Then
                    tcp.Connect(host, port)
                    Return True
                End If
                tcp.Connect(m_oProxy.server, m_oProxy.port)
                Dim req As String = "CONNECT " & m_sAddr & " HTTP/1.1" & vbCrLf & "Host: " & m_sAddr & vbCrLf
                If Not String.IsNullOrEmpty(m_oProxy.userName) Then
                    req &= "Proxy-Authorization: Basic " & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(m_oProxy.userName & ":" & m_oProxy.userPwd)) & vbCrLf
                End If
                Dim s = tcp.GetStream()
                s.ReadTimeout = 10000
                Dim bytes = Text.Encoding.ASCII.GetBytes(req & vbCrLf)
                s.Write(bytes, 0, bytes.Length)
                Dim reader As New IO.StreamReader(s, Text.Encoding.ASCII)
                Dim status As String = reader.ReadLine()
                ' "HTTP/1.1 200 Connection established": the code is the second word.
                Dim parts() As String = If(status, "").Split(" "c)
                If parts.Length > 1 AndAlso parts(1) = "200" Then Return True
                ErrNum = If(parts.Length > 1 AndAlso IsNumeric(parts(1)), CInt(parts(1)), -1)
                ErrDesc = If(status, "")
                Return False
            End Using
        Catch ex As Exception
            ErrNum = -1
            ErrDesc = ex.Message
            Return False
        End Try
    End Function
End Class
End Namespace
