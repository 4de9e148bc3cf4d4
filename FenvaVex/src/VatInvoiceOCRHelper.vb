' Built into the client (FenvaVex) and the add-in (ESClient10, which links this file).
Namespace Global.ESClient10
''' <summary>What the OCR service read: the invoice head's parts by name, its item lines, or the error.</summary>
Public Class OCRInfo
    Public [Error] As String = ""
    Public Infos As New Dictionary(Of String, String)
    Public Items As New List(Of Object)
End Class

''' <summary>An item line of a VAT invoice; the add-in reads its parts by property name.</summary>
Public Class VatInvoiceItem
    Public Property LineNo As String = ""
    Public Property Name As String = ""
    Public Property Spec As String = ""
    Public Property Unit As String = ""
    Public Property Quantity As String = ""
    Public Property UnitPrice As String = ""
    Public Property AmountWithoutTax As String = ""
    Public Property TaxRate As String = ""
    Public Property TaxAmount As String = ""
End Class
End Namespace

Namespace FenvaVex
''' <summary>
''' Reads a VAT invoice (a picture or a PDF) through the cloud OCR service with the application's
''' account (ES_Home.TencentCloudId/Key). The service is the address ES_OCR_URL names; it answers
''' {"Infos":{"part":"value",...},"Items":[{"LineNo":..},...]}. Without it nothing is read and Error says so.
''' </summary>
Public Class VatInvoiceOCRHelper
    Private ReadOnly m_sId As String, m_sKey As String

    Public Sub New(ByVal id As String, ByVal key As String)
        m_sId = id : m_sKey = key
    End Sub

    ''' <summary>The caption of an item line's part (a property of VatInvoiceItem).</summary>
    Public Shared Function VatDetialTrans(ByVal partName As String) As String
        Select Case partName
            Case "LineNo" : Return "行号"
            Case "Name" : Return "名称"
            Case "Spec" : Return "规格型号"
            Case "Unit" : Return "单位"
            Case "Quantity" : Return "数量"
            Case "UnitPrice" : Return "单价"
            Case "AmountWithoutTax" : Return "金额"
            Case "TaxRate" : Return "税率"
            Case "TaxAmount" : Return "税额"
        End Select
        Return partName
    End Function

    Public Function ReadVatInvoiceOCR(ByVal file As String, ByVal isPdf As Boolean, ByVal page As Integer) As ESClient10.OCRInfo
        Dim r As New ESClient10.OCRInfo
        Dim url As String = Environment.GetEnvironmentVariable("ES_OCR_URL")
        If String.IsNullOrEmpty(url) Then
            r.Error = LoadResString("R24600", "没有可用的OCR服务")
            Return r
        End If
        Try
            Using wc As New Net.WebClient
                wc.Headers(Net.HttpRequestHeader.ContentType) = "application/json"
                wc.Encoding = Text.Encoding.UTF8 ' the answer's part names are Chinese
                Dim body As String = Newtonsoft.Json.JsonConvert.SerializeObject(New With {.SecretId = m_sId, .SecretKey = m_sKey, .IsPdf = isPdf, .PdfPageNumber = page,
                                                                                           .ImageBase64 = Convert.ToBase64String(IO.File.ReadAllBytes(file))})
                Dim ans = Newtonsoft.Json.Linq.JObject.Parse(wc.UploadString(url, body))
                For Each p As Newtonsoft.Json.Linq.JProperty In ans("Infos")
                    r.Infos(p.Name) = CStr(p.Value)
                Next
                If ans("Items") IsNot Nothing Then
                    For Each it As Newtonsoft.Json.Linq.JToken In ans("Items")
                        r.Items.Add(it.ToObject(Of ESClient10.VatInvoiceItem)())
                    Next
                End If
            End Using
        Catch ex As Exception
            r.Error = ex.Message
        End Try
        Return r
    End Function
End Class
End Namespace
