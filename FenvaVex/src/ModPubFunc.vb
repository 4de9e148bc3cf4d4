' Collects shared helpers: the extension for each Excel file format, file-name sanitising,
' conversion between Excel-style day serial numbers and date-time text, numeric and date checks,
' and opening a file with its program. F_NumToDate and F_DateToNum are inverses over the same
' 1900-based serial scheme. OpenFileWithDefaultApp first tries to start Excel or WPS through
' OpenExcelFile, which reads the operator kept in ModMain_CBase. It then falls back to the shell
' association and finally to the Open With dialog.
Imports System.IO
Namespace FenvaVex
Module ModPubFunc
    ''' <summary>
    ''' 根据excel类型取扩展名
    ''' </summary>
    ''' <param name="fileFormat"></param>
    ''' <returns></returns>
    ''' <remarks>增加xlsm、xlsb类型，以支持带宏的文件</remarks>
    Public Function GetExp(ByVal fileFormat As CESEnum_fileFormat) As String
        ' Xls and any other value fall through to "xls".
        Select Case fileFormat
            Case CESEnum_fileFormat.Xlsx
                Return "xlsx"
            Case CESEnum_fileFormat.Xlsm
                Return "xlsm"
            Case CESEnum_fileFormat.Xlsb
                Return "xlsb"
            Case Else
                Return "xls"

        End Select
    End Function
    ''' <summary>
    ''' 替换文件中不允许的字符
    ''' </summary>
    ''' <param name="rtName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReplaceFileName(ByVal rtName As String) As String
        ' Each of the nine characters Windows forbids in file names becomes an underscore, so
        ' "A/B:C" gives "A_B_C".
        Dim s As String = rtName
        s = Replace(s, "/", "_")
        s = Replace(s, "\", "_")
        s = Replace(s, ":", "_")
        s = Replace(s, "*", "_")
        s = Replace(s, "?", "_")
        s = Replace(s, "<", "_")
        s = Replace(s, ">", "_")
        s = Replace(s, "|", "_")
        s = Replace(s, """", "_")
        Return s
    End Function

#Region "针对单元格的操作"

    ''' <summary>
    ''' 数值转为日期
    ''' </summary>
    ''' <param name="x"></param>
    ''' <param name="fmt">0:返回格式 yyyy-MM-dd
    ''' 1:按年-月-日拼接后返回</param>
    ''' <returns>返回类型 yyyy-MM-dd hh:mm:ss
    ''' 以对应导出时的日期格式设定</returns>
    ''' <remarks></remarks>
    Public Function F_NumToDate(ByVal x As Object, _
                                Optional ByVal fmt As Integer = 0, Optional ByVal timeFmt As CESEnum_TimeFmt = CESEnum_TimeFmt.DateOrTime) As String
        If Not IsNumeric(x) Then
            Return ""
        End If
        If x < 0 Then
            Return ""
        End If
        '一天=3600000*24f
        Dim Micro As Integer = 1000
        Dim Milli As Integer = 60 * Micro
        Dim Hour As Integer = 60 * Milli
        Dim Day As Integer = 24 * Hour
        Dim iInt, iA As Double
        iInt = Int(x)
        iA = x - iInt
        ' Serial 1 is 1900-01-01, and 0 becomes -1 so that it lands on 1899-12-30. Serials above
        ' 59 drop one to skip the nonexistent 1900-02-29 that Excel counts. For example, 61.5: 61
        ' becomes 60, 59 days after 1900-01-01 is 1900-03-01, and 0.5 of a day gives "1900-03-01
        ' 12:0:0", with the parts unpadded.
        If iInt = 0 Then iInt = -1.0
        If iInt > 59 Then
            iInt = iInt - 1
        End If
        Dim dDate As Date
        dDate = DateAdd("d", iInt - 1.0, New Date(1900, 1, 1))
        Dim sDate, sTime As String
        Dim lHour, lMinute, lSecond As Integer
        If 1 = fmt Then
            sDate = Format(Year(dDate) & "-" & Month(dDate) & "-" & DateAndTime.Day(dDate), "yyyy-MM-dd")
        Else
            sDate = Format(dDate, "yyyy-MM-dd")
        End If
        ' The \ operator rounds its Double operands to whole numbers first, so a fraction within
        ' half a millisecond of a full day gives 24 hours, which is carried into the next date.
        lHour = CInt((iA * Day) \ Hour)
        lMinute = CInt(((iA * Day) - (lHour * Hour)) \ Milli)
        lSecond = CInt((((iA * Day) - (lHour * Hour)) - (lMinute * Milli)) \ Micro)
        If lHour = 24 Then
            lHour = 0
            sDate = Format(CDate(sDate).AddDays(1), "yyyy-MM-dd")
        End If
        sTime = lHour & ":" & lMinute & ":" & lSecond
        If timeFmt = CESEnum_TimeFmt.PureDate Then
            sTime = "0:0:0"
        End If
        If timeFmt = CESEnum_TimeFmt.PureTime Then
            sDate = "1899-12-30"
        End If
        Return sDate & " " & sTime
    End Function



    Public Function IsLong(ByVal Expression As Object) As Boolean
        Try
            If Not IsNumeric(Expression) Then
                IsLong = False
            Else
                ' Whole values within Long range pass, such as 3.0. A value of 2.5 fails because
                ' CLng rounds it to 2, and values beyond Long range throw and return False.
                IsLong = CDbl(Expression) = CLng(Expression)
            End If
        Catch
            Return False
        End Try
    End Function
    Public Function MyIsDate(ByVal v As Object) As Boolean
        Try
            MyIsDate = IsDate(v)
        Catch ex As Exception
            Return False
        End Try
    End Function


    '只可以输入数字
    Public Function IsNumberInput(ByVal c As Char) As Boolean
        If Not ((c >= "0"c AndAlso c <= "9"c) OrElse c = ControlChars.Back) Then
            Return False
        End If
        Return True
    End Function

    Public Function F_DateToNum(ByVal s As String) As Double
        '一天=3600000*24f
        Dim Micro As Integer = 1000
        Dim Milli As Integer = 60 * Micro
        Dim Hour As Integer = 60 * Milli
        Dim Day As Integer = 24 * Hour
        F_DateToNum = 0.0
        If Not MyIsDate(s) Then
            Exit Function
        Else
            Dim dDate As Date
            dDate = CDate(s)
            Dim iInt, iA As Double
            ' Mirrors F_NumToDate: the day count from 1900-01-01 plus one, with one more added
            ' above 59 for Excel's 1900-02-29. For example, 1900-03-01 12:00:00 gives 61 + 0.5 =
            ' 61.5. Earlier dates clamp to 0, milliseconds are ignored and the fraction is rounded
            ' to ten decimals.
            iInt = DateDiff("d", New Date(1900, 1, 1), dDate) + 1
            If iInt < 0 Then iInt = 0
            If iInt > 59 Then
                iInt = iInt + 1
            End If

            Dim lHour, lMinute, lSecond As Integer
            lHour = dDate.Hour
            lMinute = dDate.Minute
            lSecond = dDate.Second
            iA = Format((lHour * Hour + lMinute * Milli + lSecond * Micro) / Day, "0.0000000000")
            F_DateToNum = CDbl(iInt + iA)
        End If
    End Function

#End Region

#Region "API function defined"

    Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" _
     (ByVal hwnd As IntPtr, _
      ByVal lpOperation As String, _
      ByVal lpFile As String, _
      ByVal lpParameters As String, _
      ByVal lpDirectory As String, _
      ByVal nShowCmd As Integer) As Integer

    Private Const SW_SHOWDEFAULT = 10
    ''' <summary>
    ''' Win32 code returned when no program is associated with the file's type.
    ''' </summary>
    Private Const SE_ERR_NOASSOC = 31

    Public Function OpenFileWithDefaultApp(ByVal lpFile As String) As Boolean
        ' 判断如果为excel，使用程序客户端直接打的方式 
        If OpenExcelFile(lpFile) Then
            Return True
        End If
        '设置要执行的文件	
        Dim intReturn As Integer
        '打开此文件	
        intReturn = ShellExecute(0, _
                      vbNullString, lpFile, vbNullString, vbNullString, SW_SHOWDEFAULT)
        '返回大于32说明成功	
        If intReturn > 32 Then
            Return True
        ElseIf intReturn = SE_ERR_NOASSOC Then
            '用户选择打开方式	
            Dim strParam As String
            ' rundll32 calling SHELL32's OpenAs_RunDLL shows the Open With dialog for the file.
            strParam = "SHELL32 OpenAs_RunDLL " & lpFile
            intReturn = ShellExecute(0, "open", "rundll32.exe", strParam, vbNullString, _
                      SW_SHOWDEFAULT)
            '返回大于32说明成功	
            If intReturn > 32 Then
                Return True
            End If
        End If
        Return False

    End Function

    Private Function OpenExcelFile(ByVal FileName As String) As Boolean
        Try
            Dim v As String = System.IO.Path.GetExtension(FileName)
            ' Only exact lower-case .xls and .xlsx are handled here; other extensions, including
            ' .xlsm and .xlsb, go on to ShellExecute.
            If v <> ".xls" And v <> ".xlsx" Then
                Return False
            End If
            ' m_oESClient10Operator is late-bound, so if it is still Nothing this call throws. The
            ' user then sees the message, False is returned, and the caller falls back to
            ' ShellExecute.
            If m_oESClient10Operator.IsWps Then
                System.Diagnostics.Process.Start("ET", """" & FileName & """")
                ' The calling thread is blocked for five seconds after ET is started.
                System.Threading.Thread.Sleep(5000)
            Else
                System.Diagnostics.Process.Start("EXCEL", """" & FileName & """")
            End If
        Catch ex As Exception
            MsgBox("open the excel file[" & FileName & "]occur exception:" & ex.Message)
            Return False
        End Try
        Return True
    End Function

#End Region

End Module
End Namespace
