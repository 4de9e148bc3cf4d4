Namespace FenvaVex
''' <summary>
''' The CAD programs' entry (ICAXEntry) as ESCaxController holds it: the data dictionary of a CAD
''' document type (its tables and fields, dd_&lt;docType&gt;.xml).
''' </summary>
Public Class CaxEntryWrapper
    ''' <summary>The dictionary's XML, "" with errMsg when it cannot be read.</summary>
    Public Shared Function GetDDCax(ByVal docType As Integer, ByRef errMsg As String) As String
        Try
            Return ESCaxController.CaxVersion.GetDD(docType)
        Catch ex As Exception
            errMsg = ex.Message
            Return ""
        End Try
    End Function
End Class
End Namespace
