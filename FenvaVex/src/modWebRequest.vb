' Sends HTTP requests with HttpWebRequest with the proxy turned off and returns the whole response
' body as a string. GetData issues a GET, and PostData sends a form-encoded body. Either function
' catches any failure and throws a new Exception that carries only the original message.
Imports System.Net
Imports System.IO
Imports System.Text

Namespace FenvaVex
Module modWebRequest

    Public Function GetData(ByVal url As String) As String

        Dim req As HttpWebRequest
        Dim stmR As StreamReader
        Try
            req = WebRequest.Create(url)
            req.Method = "Get"
            req.Proxy = Nothing
            ' StreamReader uses its default encoding here, whatever charset the server declares.
            stmR = New StreamReader(req.GetResponse().GetResponseStream())
            Return stmR.ReadToEnd()
        Catch ex As Exception
            ' The new exception keeps the message but drops the original exception type and inner
            ' details.
            Throw New Exception(ex.Message)
        Finally
            If stmR IsNot Nothing Then stmR.Close()
            req = Nothing
        End Try

    End Function

    Public Function PostData(ByVal url As String, ByVal param As String) As String
        Dim req As HttpWebRequest
        Dim respHtml As String
        Try
            req = WebRequest.Create(url)
            req.Method = "Post"
            req.Proxy = Nothing
            req.ContentType = "application/x-www-form-urlencoded"
            ' The parameters are encoded as GB2312, so the caller must URL-encode them beforehand
            ' in a way that matches that encoding.
            Dim bs As Byte() = Encoding.GetEncoding("GB2312").GetBytes(param)
            ' ContentLength has to be set to the byte count before the request stream is opened.
            req.ContentLength = bs.Length
            Using stm As Stream = req.GetRequestStream
                stm.Write(bs, 0, bs.Length)
                stm.Close()
            End Using

            ' The response is decoded with StreamReader's default encoding, not GB2312.
            Using stmR As StreamReader = New StreamReader(req.GetResponse().GetResponseStream())
                respHtml = stmR.ReadToEnd()
            End Using
            Return respHtml
        Catch ex As Exception
            Throw New Exception(ex.Message)
        Finally
            req = Nothing
        End Try
    End Function

End Module
End Namespace
