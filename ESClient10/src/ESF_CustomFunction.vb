Imports System.Text

''' <summary>
''' The worksheet functions the add-in offers through Connect (ESF_*).
''' </summary>
Public Class ESF_CustomFunction
    Private Shared ReadOnly cDigit As String = "零壹贰叁肆伍陆柒捌玖"
    Private Shared ReadOnly cUnit As String = "元拾佰仟万拾佰仟亿拾佰仟万"

    ''' <summary>
    ''' An amount in Chinese capital figures, e.g. 1005.3 gives 壹仟零伍元叁角整; negative amounts
    ''' start with 负.
    ''' </summary>
    Public Shared Function ESF_mnyToCap(ByVal mny As Decimal) As String
        Dim sb As New StringBuilder
        Dim n As Decimal = Math.Round(Math.Abs(mny), 2)
        Dim yuan As String = Math.Truncate(n).ToString()
        Dim fen As Integer = CInt((n - Math.Truncate(n)) * 100)
        Dim zero As Boolean = False
        If yuan <> "0" Then
            For i As Integer = 0 To yuan.Length - 1
                Dim d As Integer = AscW(yuan(i)) - 48
                Dim p As Integer = yuan.Length - 1 - i
                If d = 0 Then
                    zero = True
                    ' The ten-thousand and hundred-million places keep their unit even when zero.
                    If p = 4 OrElse p = 8 OrElse p = 0 Then
                        If p = 0 OrElse Not sb.ToString.EndsWith("亿") Then sb.Append(cUnit(p))
                        zero = p <> 0 AndAlso zero
                    End If
                Else
                    If zero Then sb.Append(cDigit(0))
                    zero = False
                    sb.Append(cDigit(d)).Append(cUnit(p))
                End If
            Next
        End If
        If fen = 0 Then
            If sb.Length = 0 Then sb.Append(cDigit(0)).Append(cUnit(0))
            sb.Append("整")
        Else
            If fen \ 10 > 0 Then
                sb.Append(cDigit(fen \ 10)).Append("角")
            ElseIf sb.Length > 0 Then
                sb.Append(cDigit(0))
            End If
            If fen Mod 10 > 0 Then sb.Append(cDigit(fen Mod 10)).Append("分") Else sb.Append("整")
        End If
        Return IIf(mny < 0, "负", "").ToString & sb.ToString
    End Function

    Private Shared ReadOnly cOnes As String() = {"", "ONE", "TWO", "THREE", "FOUR", "FIVE", "SIX", "SEVEN", "EIGHT", "NINE", "TEN",
        "ELEVEN", "TWELVE", "THIRTEEN", "FOURTEEN", "FIFTEEN", "SIXTEEN", "SEVENTEEN", "EIGHTEEN", "NINETEEN"}
    Private Shared ReadOnly cTens As String() = {"", "", "TWENTY", "THIRTY", "FORTY", "FIFTY", "SIXTY", "SEVENTY", "EIGHTY", "NINETY"}
    Private Shared ReadOnly cGroups As String() = {"", " THOUSAND", " MILLION", " BILLION", " TRILLION"}

    ''' <summary>
    ''' An amount in English capitals, e.g. 1234.5 gives
    ''' ONE THOUSAND TWO HUNDRED AND THIRTY-FOUR DOLLARS AND CENTS FIFTY ONLY.
    ''' </summary>
    Public Shared Function ESF_mnyToUSCap(ByVal mny As Decimal) As String
        Dim n As Decimal = Math.Round(Math.Abs(mny), 2)
        Dim whole As Long = CLng(Math.Truncate(n))
        Dim cents As Integer = CInt((n - whole) * 100)
        Dim s As String = IIf(whole = 0, "ZERO", "").ToString
        Dim g As Integer = 0
        While whole > 0
            Dim part As Integer = CInt(whole Mod 1000)
            If part > 0 Then s = (Below1000(part) & cGroups(g) & " " & s).Trim
            whole \= 1000
            g += 1
        End While
        s = IIf(mny < 0, "MINUS ", "").ToString & s & " DOLLARS"
        If cents > 0 Then s &= " AND CENTS " & Below1000(cents)
        Return s & " ONLY"
    End Function

    Private Shared Function Below1000(ByVal n As Integer) As String
        Dim s As String = ""
        If n >= 100 Then
            s = cOnes(n \ 100) & " HUNDRED"
            n = n Mod 100
            If n > 0 Then s &= " AND "
        End If
        If n >= 20 Then
            s &= cTens(n \ 10) & IIf(n Mod 10 > 0, "-" & cOnes(n Mod 10), "").ToString
        ElseIf n > 0 Then
            s &= cOnes(n)
        End If
        Return s
    End Function

    ' The first GB2312 code of each initial, A to Z (I, U and V start no syllable).
    Private Shared ReadOnly cPinyinStart As Integer() = {&HB0A1, &HB0C5, &HB2C1, &HB4EE, &HB6EA, &HB7A2, &HB8C1, &HB9FE, &HBBF7, &HBBF7,
        &HBFA6, &HC0AC, &HC2E8, &HC4C3, &HC5B6, &HC5BE, &HC6DA, &HC8BB, &HC8F6, &HCBFA, &HCDDA, &HCDDA, &HCDDA, &HCEF4, &HD1B9, &HD4D1, &HD7FA}

    ''' <summary>
    ''' The pinyin initials of s (other characters as they are); num &gt; 0 keeps only the first num.
    ''' </summary>
    Public Shared Function ESF_pinyin(ByVal s As String, Optional ByVal num As Integer = 0) As String
        Dim gb As Encoding = Encoding.GetEncoding(936)
        Dim sb As New StringBuilder
        For Each ch As Char In If(s, "")
            Dim b As Byte() = gb.GetBytes(ch.ToString)
            Dim c As Char = ch
            If b.Length = 2 Then
                Dim code As Integer = CInt(b(0)) * 256 + b(1)
                For i As Integer = 25 To 0 Step -1
                    If code >= cPinyinStart(i) AndAlso code < cPinyinStart(26) AndAlso cPinyinStart(i) <> cPinyinStart(i + 1) Then
                        c = ChrW(AscW("A"c) + i)
                        Exit For
                    End If
                Next
            End If
            sb.Append(c)
            If num > 0 AndAlso sb.Length >= num Then Exit For
        Next
        Return sb.ToString
    End Function

    ''' <summary>The UTF-8 bytes of s in Base64.</summary>
    Public Shared Function ESF_Base64(ByVal s As String) As String
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(If(s, "")))
    End Function
End Class
