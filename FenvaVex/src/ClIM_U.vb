' Shared helpers for string encryption, random strings, combo-box items, display-format samples,
' IM addresses, server INI settings and IP-list checks. Encryption hands the text and a key
' straight to the native Encrypt3/Decrypt3 entry points. The database-password pair builds its key
' from a fixed ten-string table instead of taking one from the caller. Server settings start at
' GetIniFile, which supplies the file path, pass through GetIniS and GetIniN, and end up in a
' ServerIni. Each format enum has a label function, and the number, date and time enums also have
' a sample function built from one fixed number or date.
Imports System.Runtime.InteropServices
Imports ESCore3

Namespace FenvaVex
Module ModEncrypt
    Public Const cstLoginInfoKey = "LOGIN_INFO_KEY_PLACEHOLDER"
    Public Const cstSessionInfoKey = "SESSION_INFO_KEY_PLACEHOLDER"
#Region " 使用C++动态库加密解密消息 "
    ''' <summary>
    ''' A Declare with no charset modifier marshals both String arguments as ANSI. The return value
    ''' is read back as a BSTR.
    ''' </summary>
    Private Declare Function Encrypt3 Lib "ESCApi.dll" (ByVal message As String, ByVal cipher As String) As <MarshalAs(UnmanagedType.BStr)> String
    ''' <summary>
    ''' Adds nothing to the native call. The key always comes from the caller, and the result is
    ''' whatever Encrypt3 returns.
    ''' </summary>
    Public Function EncryptMessage(ByVal message As String, ByVal key As String) As String
        Return Encrypt3(message, key)
    End Function
    Private Declare Function Decrypt3 Lib "ESCApi.dll" (ByVal message As String, ByVal cipher As String) As <MarshalAs(UnmanagedType.BStr)> String
    ''' <summary>
    ''' Passes the ciphertext and key to Decrypt3 in the same argument order that EncryptMessage
    ''' uses for the plain message and key.
    ''' </summary>
    Public Function DecryptMessage(ByVal cipher As String, ByVal key As String) As String
        Dim ss As String = Decrypt3(cipher, key)
        Return ss
    End Function
#End Region
#Region " 随机生成字符串 "
    ''' <summary>
    ''' Builds a string of exactly l characters drawn from 0-9, A-Z and a-z, using a cryptographic
    ''' random byte per attempt. Draws that land outside those ranges are discarded and the loop
    ''' draws again, so the number of draws is not fixed. If l is zero or negative, the loop never
    ''' runs and an empty string is returned.
    ''' </summary>
    Function RandomStr(ByVal l As Integer) As String
        Dim i As Integer
        Dim se As String
        Dim sTmp As String = ""
        Dim b(0) As Byte
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            While Len(sTmp) < l
                rng.GetBytes(b)
                ' A byte spans 0..255, so Mod 75 gives 0..74 and i lands in 48..122. For example,
                ' byte 200 gives 200 Mod 75 = 50, and 50 + 48 = 98, which is "b".
                i = b(0) Mod 75 + 48  '随机生成在48～122之间的整数i ,ascII 得可选字符串48~90 ,97~122
                ' Codes 58..64 and 91..96 are punctuation and fail this test. For example, byte 10
                ' gives 58, which is ":", so nothing is appended and another byte is drawn.
                If (i >= 48 And i <= 57) Or (i >= 65 And i <= 90) Or (i >= 97 And i <= 122) Then
                    sTmp = sTmp & ChrW(i)
                End If
            End While
        End Using
        se = sTmp  ' 在以后的程序中你就可以将se作为新生成的key值。进行下面的工作要用加密函数
        Return se
    End Function
#End Region
End Module
Module ModEncrypt_IdentInfo 'new version with c++
    ''' <summary>
    ''' These declarations use the same library and entry names as ModEncrypt, but the return string
    ''' is marshaled as AnsiBStr rather than BStr. The two modules therefore read the native result
    ''' differently.
    ''' </summary>
    Private Declare Function Encrypt3 Lib "ESCApi.dll" (ByVal message As String, ByVal cipher As String) As <MarshalAs(UnmanagedType.AnsiBStr)> String
    Private Declare Function Decrypt3 Lib "ESCApi.dll" (ByVal message As String, ByVal cipher As String) As <MarshalAs(UnmanagedType.AnsiBStr)> String
    ''' <summary>
    ''' Joins the ten table strings into one key, starting at index k and wrapping around to the
    ''' front. Because k is set to 0, the clamps never change it, and the key is simply t(0) through
    ''' t(9) in order.
    ''' </summary>
    Private Function KeyIni_() As String
        Dim i As Integer, k As Integer = 0
        If k < 0 Then k = 0
        If k > 9 Then k = 9
        Dim t(9) As String
        i = -1
        i = i + 1 : t(i) = "<KEY_PART_0>"
        i = i + 1 : t(i) = "<KEY_PART_1>"
        i = i + 1 : t(i) = "<KEY_PART_2>"
        i = i + 1 : t(i) = "<KEY_PART_3>"
        i = i + 1 : t(i) = "<KEY_PART_4>"
        i = i + 1 : t(i) = "<KEY_PART_5>"
        i = i + 1 : t(i) = "<KEY_PART_6>"
        i = i + 1 : t(i) = "<KEY_PART_7>"
        i = i + 1 : t(i) = "<KEY_PART_8>"
        i = i + 1 : t(i) = "<KEY_PART_9>"
        Dim s As String = ""
        ' Rotation example: with k = 3 the first loop appends t(3)..t(9) and the second appends
        ' t(0)..t(2). With k = 0 the second loop's range 0 To -1 is empty.
        For i = k To 9
            s = s & t(i)
        Next
        For i = 0 To k - 1
            s = s & t(i)
        Next
        KeyIni_ = s
    End Function
    ''' <summary>
    ''' Encrypts with the built-in key, so the caller passes only the password. DecryptDbPwd_
    ''' rebuilds the identical key, which is what lets the two calls pair up.
    ''' </summary>
    Public Function EncryptDbPwd_(ByVal pwd As String) As String
        Dim key As String = KeyIni_()
        Dim t As String = Encrypt3(pwd, key)
        EncryptDbPwd_ = t
    End Function
    Public Function DecryptDbPwd_(ByVal pwd As String) As String
        Dim key As String = KeyIni_()
        Dim t As String = Decrypt3(pwd, key)
        DecryptDbPwd_ = t
    End Function
End Module
Module ModExp_Pub
    Public Const cstSysVarTmpName As String = "{vTmpName}"
    Public Const cstSysVarCaseDesc As String = "{vDesc}"
    Public Const cstSysVarCreBy As String = "{vCreBy}"
    Public Const cstSysVarUserTodo As String = "{vUserTodo}"
    Public Const cstSysVarDlDate As String = "{vDlDate}"
    Public Const cstSysVarComBy As String = "{vComBy}"
    Public Const cstSysVarNextTask As String = "{vNextTask}"
    Public Const cstSysVarNextUser As String = "{vNextUser}"
    Public Const cstSysVarCurrentTask As String = "{vTask}"
    Public Const cstSysVarQryRowCnt As String = "{vQryRowCnt}"
    Public Const cstSysVarQryDataDetail As String = "{vQryDataDetail}"
    ''' <summary>
    ''' Returns a 2 x n String array boxed as Object. Row 0 holds ids and row 1 holds texts. When
    ''' ifHasData is True, val is read as alternating id,text pairs. Otherwise each value becomes a
    ''' text, and its position becomes the id.
    ''' </summary>
    Public Function GetCboArr(ByVal ifHasData As Boolean, ByVal ParamArray val() As String) As Object
        Dim i As Integer, j As Integer
        Dim upper As Integer = UBound(val)

        If ifHasData Then
            ' Pair count example: six values give UBound 5, and (5 + 1) / 2 - 1 = 2, which means
            ' columns 0..2. Three values give (2 + 1) / 2 - 1 = 0.5, which CInt rounds to 0, so
            ' only the first pair is used.
            upper = CInt((upper + 1) / 2 - 1)
        End If
        Dim arr(1, upper) As String
        Dim s As String
        For i = 0 To upper
            If ifHasData Then
                ' The id string is converted to Integer here and stored back as text in arr. An id
                ' value that is not numeric makes this conversion throw.
                j = val(2 * i)
                s = val(2 * i + 1)
            Else
                j = i
                s = val(i)
            End If


            arr(0, i) = j
            arr(1, i) = s
        Next
        GetCboArr = arr
    End Function
    ''' <summary>
    ''' Parses "id:text,id:text" into CboItem entries. For example, "1:A,5:B" gives (A,1) and (B,5).
    ''' An empty string returns an empty list.
    ''' </summary>
    Public Function SplitStrForCbo(ByVal str As String) As ArrayList
        Dim arl As New ArrayList
        If Len(str) = 0 Then
            Return arl
        End If
        Dim ss() As String = Split(str, ",")
        Dim s As String, i2 As Integer
        Dim arr(,) As String
        If Not IsArray(ss) Then
            ReDim ss(0)
            ss(0) = str
        End If
        ReDim arr(1, UBound(ss))
        For i As Integer = 0 To UBound(ss)
            i2 = i
            s = ss(i)
            Dim ss2() As String = Split(s, ":")
            ' An entry without a colon keeps its text and uses its position as the id, so "A,5:B"
            ' gives (A,0) and (B,5). Anything after a second colon is ignored, so "3:A:B" gives
            ' (A,3).
            If IsArray(ss2) AndAlso UBound(ss2) >= 1 Then
                i2 = ss2(0)
                s = ss2(1)
            End If
            arl.Add(New Ocx11.CboItem(s, CLng(i2)))
        Next
        Return arl
    End Function
End Module
Module modFldFormat
    Friend Enum CESEnum_FontAlign As Integer
        MiddleLeft = 1
        MiddleCenter = 2
        MiddleRight = 3
    End Enum
    Friend Enum CESEnum_FontClass As Integer
        Normal = 1
        Numerial = 2
        DateTime = 3
        Time = 4
        Custom = 5
    End Enum
    Friend Enum CESEnum_FontDateTimeType As Integer
        Format1 = 1
        Format2 = 2
        Format3 = 3
        Format4 = 4
        Format5 = 5
        Format6 = 6
        Format7 = 7
        Format8 = 8
        Format9 = 9
    End Enum
    Friend Enum CESEnum_FontNegative As Integer
        Format1 = 1
        Format2 = 2
        Format3 = 3
        Format4 = 4
        Format5 = 5
    End Enum
    Friend Enum CESEnum_FontTimeType As Integer
        Format1 = 1
        Format2 = 2
        Format3 = 3
        Format4 = 4
        Format5 = 5
        Format6 = 6
        Format7 = 7
        Format8 = 8
    End Enum
    Friend Enum CESEnum_FontTxtFont As Integer
        Normal = 1
        Italic = 2
        Bold = 3
        BoldAndItalic = 4
    End Enum

    ''' <summary>
    ''' Each Get…Name function maps one enum value to its display label. Localized labels are
    ''' requested by resource id, along with a Chinese fallback text. A value outside the enum
    ''' returns an empty string.
    ''' </summary>
    Friend Function GetFontClassName(ByRef i As CESEnum_FontClass) As String
        Dim s As String = ""
        Select Case i
            Case CESEnum_FontClass.Normal
                s = ResourceControl.LoadResString("R60817", "常规")
            Case CESEnum_FontClass.Numerial
                s = ResourceControl.LoadResString("R60818", "数值")
            Case CESEnum_FontClass.DateTime
                s = ResourceControl.LoadResString("R60819", "日期")
            Case CESEnum_FontClass.Time
                s = ResourceControl.LoadResString("R60820", "时间")
            Case CESEnum_FontClass.Custom
                s = ResourceControl.LoadResString("R21463", "自定义")
        End Select
        Return s
    End Function
    ''' <summary>
    ''' Format2 and Format3 return the same text, as do Format1 and Format5. GetNegativSample tells
    ''' each pair apart only by the colour it reports.
    ''' </summary>
    Friend Function GetFontNegativeName(ByRef i As CESEnum_FontNegative) As String
        Dim s As String = ""
        Select Case i
            Case CESEnum_FontNegative.Format1
                s = "-1234.00"
            Case CESEnum_FontNegative.Format2
                s = "(1234.00)"
            Case CESEnum_FontNegative.Format3
                s = "(1234.00)"
            Case CESEnum_FontNegative.Format4
                s = "1234.00"
            Case CESEnum_FontNegative.Format5
                s = "-1234.00"
        End Select
        Return s
    End Function
    Friend Function GetFontDateTimeTypeName(ByRef i As CESEnum_FontDateTimeType) As String
        Dim s As String = ""
        Select Case i
            Case CESEnum_FontDateTimeType.Format1
                s = "2001/3/14"
            Case CESEnum_FontDateTimeType.Format2
                s = "01/3/14"
            Case CESEnum_FontDateTimeType.Format3
                s = "3/14"
            Case CESEnum_FontDateTimeType.Format4
                s = "3/14/01"
            Case CESEnum_FontDateTimeType.Format5
                s = "14-Mar-01"
            Case CESEnum_FontDateTimeType.Format6
                s = "2001年3月14日"
            Case CESEnum_FontDateTimeType.Format7
                s = "2001/3/14 13:30:55"
            Case CESEnum_FontDateTimeType.Format8
                s = "2018/1"
            Case CESEnum_FontDateTimeType.Format9
                s = "2018年1月"
        End Select
        Return s
    End Function
    Friend Function GetFontTimeTypeName(ByRef i As CESEnum_FontTimeType) As String
        Dim s As String = ""
        Select Case i
            Case CESEnum_FontTimeType.Format1
                s = "13:30"
            Case CESEnum_FontTimeType.Format2
                s = "1:30 PM"
            Case CESEnum_FontTimeType.Format3
                s = "13:30:55"
            Case CESEnum_FontTimeType.Format4
                s = "1:30:55 PM"
            Case CESEnum_FontTimeType.Format5
                s = "13时30分"
            Case CESEnum_FontTimeType.Format6
                s = "13时30分55秒"
            Case CESEnum_FontTimeType.Format7
                s = "下午 1:30"
            Case CESEnum_FontTimeType.Format8
                s = "下午 1:30:55"
        End Select
        Return s
    End Function
    Friend Function GetFontAlignName(ByRef i As CESEnum_FontAlign) As String
        Dim s As String = ""
        Select Case i
            Case CESEnum_FontAlign.MiddleLeft
                s = ResourceControl.LoadResString("R60821", "靠左")
            Case CESEnum_FontAlign.MiddleCenter
                s = ResourceControl.LoadResString("R60822", "居中")
            Case CESEnum_FontAlign.MiddleRight
                s = ResourceControl.LoadResString("R60823", "靠右")
        End Select
        Return s
    End Function
    Friend Function GetFontTxtFontName(ByRef i As CESEnum_FontTxtFont) As String
        Dim s As String = ""
        Select Case i
            Case CESEnum_FontTxtFont.Normal
                s = ResourceControl.LoadResString("R60817", "常规")
            Case CESEnum_FontTxtFont.Italic
                s = ResourceControl.LoadResString("R60824", "倾斜")
            Case CESEnum_FontTxtFont.Bold
                s = ResourceControl.LoadResString("R60825", "加粗")
            Case CESEnum_FontTxtFont.BoldAndItalic
                s = ResourceControl.LoadResString("R60826", "加粗 倾斜")
        End Select
        Return s
    End Function
    ''' <summary>
    ''' Renders 1234 with the requested number of decimals and optional thousands grouping, then
    ''' applies the chosen negative style. The colour for that style is returned through
    ''' oNegativColor. For a fontNegative outside the enum, the colour is left unchanged.
    ''' </summary>
    Friend Function GetNegativSample(ByVal fontNegative As CESEnum_FontNegative, ByVal isThousand As Boolean, ByVal digits As Integer, ByRef oNegativColor As Color) As String
        Dim i As Integer
        Dim sDec As String, sDigits As String, sFmt As String
        Dim s As String = ""
        sDigits = ""
        For i = 1 To digits
            sDigits = sDigits & i
        Next
        ' The decimals are the digits 1..n, so the sample visibly fills every place. For example,
        ' digits = 2 gives "1234.12" and the format "###,##0.00", which produces "1,234.12".
        ' Format2 then wraps this as "(1,234.12)". With digits = 0, the result is "1234" under the
        ' format "0".
        s = "1234" & IIf(digits > 0, "." & sDigits, "")
        sDec = ""
        If digits > 0 Then
            sDec = "." & StrDup(digits, "0")
        End If
        If isThousand Then
            sFmt = "###,##0" & sDec
        Else
            sFmt = "0" & sDec
        End If
        s = CDbl(s).ToString(sFmt)
        Select Case fontNegative
            Case CESEnum_FontNegative.Format1
                s = "-" & s
                oNegativColor = Color.Black
            Case CESEnum_FontNegative.Format2
                s = "(" & s & ")"
                oNegativColor = Color.Black
            Case CESEnum_FontNegative.Format3
                s = "(" & s & ")"
                oNegativColor = Color.Red
            ' Format4 adds no sign or brackets, so red is the only marker of a negative value.
            Case CESEnum_FontNegative.Format4
                oNegativColor = Color.Red
            Case CESEnum_FontNegative.Format5
                s = "-" & s
                oNegativColor = Color.Red
        End Select
        Return s
    End Function
    ''' <summary>
    ''' Formats the fixed moment 2001-03-14 13:30:55 with the pattern for the chosen type. A type
    ''' outside the enum returns the source text "2001/3/14 13:30:55" unchanged.
    ''' </summary>
    Friend Function GetDateTimeSample(ByVal dateTimeType As CESEnum_FontDateTimeType) As String
        Dim d As Date
        Dim s As String = "2001/3/14 13:30:55"
        d = CDate(s)
        Select Case dateTimeType
            Case CESEnum_FontDateTimeType.Format1
                s = Format(d, "yyyy/M/dd")
            Case CESEnum_FontDateTimeType.Format2
                s = Format(d, "yy/M/dd")
            Case CESEnum_FontDateTimeType.Format3
                s = Format(d, "M/dd")
            Case CESEnum_FontDateTimeType.Format4
                s = Format(d, "M/dd/yy")
            Case CESEnum_FontDateTimeType.Format5
                ' The month comes from GetEnShortMonth rather than an MMM pattern, so it stays
                ' English under any current culture. The result is "14-Mar-01".
                s = Format(d, "dd") & "-" & GetEnShortMonth(d.Month) & "-" & Format(d, "yy")
            Case CESEnum_FontDateTimeType.Format6
                s = Format(d, "yyyy年M月dd日")
            Case CESEnum_FontDateTimeType.Format7
                s = Format(d, "yyyy/M/dd H:mm:ss")
            Case CESEnum_FontDateTimeType.Format8
                s = Format(d, "yyyy/M")
            Case CESEnum_FontDateTimeType.Format9
                s = Format(d, "yyyy年M月")
        End Select
        Return s
    End Function
    ''' <summary>
    ''' Formats the same fixed moment as GetDateTimeSample, but as a time. The 24-hour and
    ''' Chinese-unit patterns use the current culture via Format. The 12-hour patterns pin a culture
    ''' explicitly.
    ''' </summary>
    Friend Function GetTimeSample(ByVal timeType As CESEnum_FontTimeType) As String
        Dim d As Date
        Dim ciCn As System.Globalization.CultureInfo
        Dim ciEn As New System.Globalization.CultureInfo("en-GB", True)
        ciCn = New System.Globalization.CultureInfo("zh-CN", True)
        Dim s As String = "2001/3/14 13:30:55"
        d = CDate(s)
        Select Case timeType
            Case CESEnum_FontTimeType.Format1
                s = Format(d, "H:mm")
            Case CESEnum_FontTimeType.Format2
                ' These samples use explicit 12-hour patterns with a fixed culture, so the text does
                ' not depend on the order of that culture's pattern list.
                s = d.ToString("h:mm tt", System.Globalization.CultureInfo.InvariantCulture)
            Case CESEnum_FontTimeType.Format3
                s = Format(d, "H:mm:ss")
            Case CESEnum_FontTimeType.Format4
                s = d.ToString("h:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
            Case CESEnum_FontTimeType.Format5
                s = Format(d, "H时mm分")
            Case CESEnum_FontTimeType.Format6
                s = Format(d, "H时mm分ss秒")
            Case CESEnum_FontTimeType.Format7
                ' Under zh-CN, "tt" gives the Chinese afternoon designator, so 13:30 renders as
                ' "下午 1:30".
                s = d.ToString("tt h:mm", ciCn)
            Case CESEnum_FontTimeType.Format8
                s = d.ToString("tt h:mm:ss", ciCn)
        End Select
        Return s
    End Function
    ''' <summary>
    ''' Maps a month number 1..12 to its three-letter English abbreviation. Any other number returns
    ''' an empty string.
    ''' </summary>
    Friend Function GetEnShortMonth(ByVal month As Integer) As String
        Dim s As String = ""
        Select Case month
            Case 1
                s = "Jan"
            Case 2
                s = "Feb"
            Case 3
                s = "Mar"
            Case 4
                s = "Apr"
            Case 5
                s = "May"
            Case 6
                s = "Jun"
            Case 7
                s = "Jul"
            Case 8
                s = "Aug"
            Case 9
                s = "Sep"
            Case 10
                s = "Oct"
            Case 11
                s = "Nov"
            Case 12
                s = "Dec"
        End Select
        Return s
    End Function
End Module
Module ModIm

    Public Const cstIMCtxt = "txtX"

    Public Const cstIMCCaption = "ESIMC"

    ''' <summary>
    ''' This is the Win32 message id for setting a window's text.
    ''' </summary>
    Public Const WM_SETTEXT = &HC
    ''' <summary>
    ''' Builds an address of the form uid@server|db/sesId:ip:port, adding each piece only when its
    ''' field is non-empty. The server name appears only if db is given. For example,
    ''' ("u","s","d","x","h",5000) gives "u@s|d/x:h:5000".
    ''' </summary>
    Public Function ConJid(ByVal uid As String, ByVal server As String, Optional ByVal db As String = "", Optional ByVal sesId As String = "", Optional ByVal ip As String = "", Optional ByVal localPort As Integer = 0) As String
        Dim s As String = ""
        If uid <> "" Then
            s = uid & "@"
        End If
        If db <> "" Then
            s = s & server & "|" & db
        End If
        ' The ip and port are appended only after a session id. Once ip is present, the port is
        ' always written, even as ":0" when it is left at its default.
        If sesId <> "" Then
            s = s & "/" & sesId
            If ip <> "" Then
                s = s & ":" & ip & ":" & localPort
            End If
        End If
        ConJid = s
    End Function

End Module
Module ModIniFunc

    Public Structure IMini
        Public server As String
        Public port As Long
    End Structure
    Public Structure NFSIni
        Public cmdPort As Long
        Public dataPort As Long
    End Structure


#Region "  服务端 使用"
    ''' <summary>
    ''' The A-suffixed aliases are the ANSI variants, matching the ANSI string marshaling of this
    ''' Declare.
    ''' </summary>
    Public Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Public Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Public Declare Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer


    Public Structure ServerIni
        Public server As String
        Public port As Long
        Public max_fd_size As Integer
        Public dtcHost As String
        Public dbServer As String
        Public dbPort As Long
        Public dbUid As String
        Public dbPwd As String
        Public db As String
        Public dbmsType As Integer
        Public enablePrompt As Integer
        Public useIm As Integer
        Public imServer As String
        Public Import As Long
    End Structure
    ''' <summary>
    ''' Reads a string value of at most 255 characters. When the API reports zero characters,
    ''' because the key is missing or its value is empty, defString is written to the file and
    ''' returned.
    ''' </summary>
    Public Function GetIniS(ByVal sectionName As String, ByVal keyWord As String, ByVal defString As String, ByVal iniFile As String) As String
        Dim i1 As Integer, i As Integer
        Dim s, sResult As String
        s = ""
        ' The buffer is 256 spaces that the API overwrites in place. It writes the value followed
        ' by a terminating null character.
        s = LSet(s, 256)
        i = GetPrivateProfileString(sectionName, keyWord, "", s, Len(s), iniFile)
        If i > 0 Then
            sResult = ""
            For i1 = 1 To 256
                ' Copies characters only up to the terminating null, which drops the terminator
                ' and the unused rest of the buffer.
                If AscW(Mid(s, i1, 1)) = 0 Then Exit For


                sResult = sResult & Mid(s, i1, 1)
            Next
        Else
            i = WritePrivateProfileString(sectionName, keyWord, defString, iniFile)
            sResult = defString
        End If


        GetIniS = sResult
    End Function

    ''' <summary>
    ''' Returns the integer from GetPrivateProfileInt, which yields defValue when the key is absent.
    ''' </summary>
    Public Function GetIniN(ByVal sectionName As String, ByVal keyWord As String, ByVal defValue As Integer, ByVal iniFile As String) As Integer
        Dim i As Integer, dv As Integer
        dv = defValue
        i = GetPrivateProfileInt(sectionName, keyWord, defValue, iniFile)
        If dv <> defValue Then
            dv = WritePrivateProfileString(sectionName, keyWord, "" & dv, iniFile)
        End If
        Return i
    End Function
    ''' <summary>
    ''' With no path given, it reads from GetIniFile's Server.ini. Each missing string key is
    ''' written back with its default, so the first read also fills in those lines of the file.
    ''' </summary>
    Public Function ReadIni_server(Optional ByVal iniFile As String = "") As ServerIni
        If iniFile = "" Then
            iniFile = GetIniFile()
        End If
        Dim v As ServerIni
        With v
            .server = GetIniS("SERVER", "SERVER", "127.0.0.1", iniFile)
            .port = GetIniN("SERVER", "PORT", 7777, iniFile)
            .max_fd_size = GetIniN("SERVER", "MAX_FD_SIZE", 400, iniFile)
            .dtcHost = GetIniS("DB", "DTCHOST", "", iniFile)
            .dbmsType = GetIniN("DB", "DBType", 0, iniFile)
            .dbServer = GetIniS("DB", "DBServer", ".", iniFile)
            .dbPort = GetIniN("DB", "DBPort", 0, iniFile)
            .dbUid = GetIniS("DB", "UID", "", iniFile)
            .dbPwd = GetIniS("DB", "PWD", "", iniFile)
            .enablePrompt = GetIniN("IM", "ENABLE_PROMPT", 0, iniFile)
            .useIm = GetIniN("IM", "USEIM", 0, iniFile)
            .imServer = GetIniS("IM", "IMSERVER", "", iniFile)
            .Import = GetIniN("IM", "IMPORT", 5222, iniFile)
        End With
        Return v
    End Function

#End Region

    ''' <summary>
    ''' Uses the appPath value read through ModReg. If that value is empty, it falls back to the
    ''' executable's startup folder, and it always returns that folder plus "\Server.ini".
    ''' </summary>
    Private Function GetIniFile() As String
        Dim pth As String, f As String
        pth = ModReg.GetRegKeyValue(&H80000002, "SOFTWARE\Cynoren\ES2016", "appPath")
        If pth = "" Then
            pth = Application.StartupPath
        End If
        f = pth & "\Server.ini"
        GetIniFile = f

    End Function

End Module
Public Class ModIPAddr
    ''' <summary>
    ''' Checks a "|"-separated list. It returns True only if every trimmed entry passes, and it
    ''' appends each failing entry to errList joined by " , ". Because errList is ByRef, text the
    ''' caller already put there is kept. An empty ipList yields one empty entry, which fails, so
    ''' the result is False while errList stays empty.
    ''' </summary>
    Public Shared Function CheckIpList(ByVal ipList As String, ByRef errList As String) As Boolean
        Dim ss() As String = Split(ipList, "|")
        Dim i As Integer
        CheckIpList = True
        For i = 0 To UBound(ss)
            Dim s As String = Trim(ss(i))
            If Not CheckIpPatternValid(s) Then
                CheckIpList = False
                If errList = "" Then
                    errList = s
                Else
                    errList = errList & " , " & s
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Requires exactly four dot-separated parts. Only the fourth part receives the wider rules.
    ''' </summary>
    Private Shared Function CheckIpPatternValid(ByVal ipAddr As String) As Boolean
        Dim ss() As String = Split(ipAddr, ".")
        If UBound(ss) <> 3 Then
            CheckIpPatternValid = False
        Else
            CheckIpPatternValid = True
            For i As Integer = 0 To UBound(ss)
                Dim s = ss(i)
                If Not CheckIpPart(s, i = UBound(ss)) Then
                    CheckIpPatternValid = False
                    Exit For
                End If
            Next
        End If
    End Function
    Private Shared Function CheckIpPart(ByVal ipPart As String, Optional ByVal lastPart As Boolean = False) As Boolean
        Dim ok = False
        Dim ss = Trim(ipPart)

        ok = False
        If IsNumeric(ss) AndAlso Len(ss) <= 3 AndAlso (CInt(ss) >= 0 And CInt(ss) <= 255) Then ok = True
        If Not lastPart Then
            CheckIpPart = ok
        Else
            ' "*" and ranges are not numeric, so ok is still False when either of them reaches
            ' this point.
            If ss = "*" Then
                ok = True
            Else
                Dim ss2() As String = Split(ss, "-")
                If UBound(ss2) = 1 Then
                    Dim i1 As Integer
                    Dim i2 As Integer
                    If IsNumeric(ss2(0)) And Len(ss2(0)) <= 3 And IsNumeric(ss2(1)) And Len(ss2(1)) <= 3 Then

                        i1 = ss2(0)
                        i2 = ss2(1)
                        If i1 >= 0 And i1 <= 255 And i2 >= 0 And i2 <= 255 And i1 < i2 Then ok = True
                    End If
                End If
            End If
            CheckIpPart = ok
        End If
    End Function
End Class

End Namespace
