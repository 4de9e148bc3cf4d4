''' <summary>Checks a custom number format of the Excel kind before a field keeps it.</summary>
Public Class CellCustomStyle

    ''' <summary>
    ''' Splits <paramref name="format"/> into its sections (at most four, split at ";" outside
    ''' quotes), puts each into <paramref name="codes"/> under its section number and sets
    ''' <paramref name="sError"/> when the format is no number format: too many sections, an open
    ''' quote or bracket, date or time codes (also written with 年月日时分秒), or a section with no
    ''' digit placeholder (0 # ?), "@" or General.
    ''' </summary>
    Public Sub AnalysisFormat(ByVal format As String, ByVal codes As Hashtable, ByRef sError As String)
        sError = ""
        Dim sections As New List(Of String)
        Dim cur As New System.Text.StringBuilder
        Dim inQuote As Boolean = False
        Dim inBracket As Boolean = False
        Dim i As Integer = 0
        While i < format.Length
            Dim ch As Char = format(i)
            If ch = "\"c AndAlso Not inQuote AndAlso i + 1 < format.Length Then
                cur.Append(ch).Append(format(i + 1))
                i += 2
                Continue While
            End If
            If ch = """"c AndAlso Not inBracket Then inQuote = Not inQuote
            If Not inQuote Then
                If ch = "["c Then inBracket = True
                If ch = "]"c Then inBracket = False
            End If
            If ch = ";"c AndAlso Not inQuote AndAlso Not inBracket Then
                sections.Add(cur.ToString())
                cur.Clear()
            Else
                cur.Append(ch)
            End If
            i += 1
        End While
        sections.Add(cur.ToString())
        If inQuote OrElse inBracket Then
            sError = "unclosed quote or bracket"
            Return
        End If
        If sections.Count > 4 Then
            sError = "more than four sections"
            Return
        End If
        For n As Integer = 0 To sections.Count - 1
            Dim code As String = StripLiterals(sections(n))
            If code.IndexOfAny("yYmMdDhHsS年月日时分秒".ToCharArray()) >= 0 AndAlso code.ToLower().IndexOf("general") < 0 Then
                sError = "date or time code in section " & (n + 1)
                Return
            End If
            If sections(n) <> "" AndAlso code.IndexOfAny("0#?@".ToCharArray()) < 0 AndAlso code.ToLower().IndexOf("general") < 0 Then
                sError = "no digit placeholder in section " & (n + 1)
                Return
            End If
            codes(n) = sections(n)
        Next
    End Sub

    ''' <summary>The section without quoted text, escaped characters and [colour]/[condition] parts.</summary>
    Private Shared Function StripLiterals(ByVal s As String) As String
        Dim sb As New System.Text.StringBuilder
        Dim inQuote As Boolean = False
        Dim inBracket As Boolean = False
        Dim i As Integer = 0
        While i < s.Length
            Dim ch As Char = s(i)
            If Not inQuote AndAlso Not inBracket AndAlso ch = "\"c Then
                i += 2
                Continue While
            End If
            If ch = """"c AndAlso Not inBracket Then
                inQuote = Not inQuote
            ElseIf Not inQuote AndAlso ch = "["c Then
                inBracket = True
            ElseIf Not inQuote AndAlso ch = "]"c Then
                inBracket = False
            ElseIf Not inQuote AndAlso Not inBracket Then
                sb.Append(ch)
            End If
            i += 1
        End While
        Return sb.ToString()
    End Function
End Class
