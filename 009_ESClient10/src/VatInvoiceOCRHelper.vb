''' <summary>What the OCR service read: the invoice head's parts by name, its item lines, or the error.</summary>
Public Class OCRInfo
    Public [Error] As String = ""
    Public Infos As New Dictionary(Of String, String)
    Public Items As New List(Of Object)
End Class

''' <summary>
''' Reads a VAT invoice (a picture or a PDF) through the cloud OCR service with the application's
''' account (ES_Home.TencentCloudId/Key). The service is the address ES_OCR_URL names; it answers
''' {"Infos":{"part":"value",...}}. Without it nothing is read and Error says so.
''' </summary>
Public Class VatInvoiceOCRHelper
    Private ReadOnly m_sId As String, m_sKey As String

    Public Sub New(ByVal id As String, ByVal key As String)
        m_sId = id : m_sKey = key
    End Sub

    Public Function ReadVatInvoiceOCR(ByVal file As String, ByVal isPdf As Boolean, ByVal page As Integer) As OCRInfo
        Dim r As New OCRInfo
        Dim url As String = Environment.GetEnvironmentVariable("ES_OCR_URL")
        If String.IsNullOrEmpty(url) Then
            r.Error = LoadResString("R24600", "没有可用的OCR服务")
            Return r
        End If
        Try
            Using wc As New Net.WebClient
                wc.Headers(Net.HttpRequestHeader.ContentType) = "application/json"
                Dim body As String = Newtonsoft.Json.JsonConvert.SerializeObject(New With {.SecretId = m_sId, .SecretKey = m_sKey, .IsPdf = isPdf, .PdfPageNumber = page,
                                                                                           .ImageBase64 = Convert.ToBase64String(IO.File.ReadAllBytes(file))})
                Dim ans = Newtonsoft.Json.Linq.JObject.Parse(wc.UploadString(url, body))
                For Each p As Newtonsoft.Json.Linq.JProperty In ans("Infos")
                    r.Infos(p.Name) = CStr(p.Value)
                Next
            End Using
        Catch ex As Exception
            r.Error = ex.Message
        End Try
        Return r
    End Function
End Class
