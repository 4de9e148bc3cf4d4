Namespace FenvaVex
''' <summary>Writes a table to a workbook: a header row of the column names, then the rows.</summary>
Public Class ExcelOperator
    Public Sub Export(ByVal table As DataTable, ByVal fileName As String)
        Using wb As New ClosedXML.Excel.XLWorkbook()
            wb.Worksheets.Add(table, If(table.TableName = "", "Sheet1", table.TableName))
            wb.SaveAs(fileName)
        End Using
    End Sub
End Class
End Namespace
