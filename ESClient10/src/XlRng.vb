''' <summary>
''' A block of cells of a form: rows r1 to r2 and columns c1 to c2 (1-based) on the sheet with the
''' 1-based index sheetIdx.
''' </summary>
Public Class XlRng
    Public r1 As Integer
    Public c1 As Integer
    Public r2 As Integer
    Public c2 As Integer
    Public sheetIdx As Integer

    Public Sub GetRngInfo(ByRef row1 As Integer, ByRef col1 As Integer, ByRef row2 As Integer, ByRef col2 As Integer, ByRef sheet As Integer)
        row1 = r1 : col1 = c1 : row2 = r2 : col2 = c2 : sheet = sheetIdx
    End Sub

    Public Sub SetRng(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer, ByVal sheet As Integer)
        r1 = row1 : c1 = col1 : r2 = row2 : c2 = col2 : sheetIdx = sheet
    End Sub
End Class
