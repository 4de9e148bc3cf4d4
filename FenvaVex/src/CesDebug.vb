' Provides static-only tracing and timing helpers that write timestamped lines through
' System.Diagnostics.Trace to a log file. SetLogFile (or BeginLog) opens a StreamWriter, wraps it
' in a TextWriterTraceListener and registers that listener globally, and StopTrace removes and
' closes it. Trace passes through Log and LogToFile, which format each line, write and flush it,
' and forward it to an optional late-bound debug window. FnTraceIn and FnTraceOut keep a dotted
' call path and trace indentation, and report elapsed milliseconds from shared tick time points.
' All state is Shared, so every caller in the process shares one log, one call path, one set of
' time points and one counter.
Imports System.Windows.Forms

Namespace FenvaVex
'-------------------------------------------------
'调试接口 CesDebug: CesDebug.Trace、CesDebug.FnTraceIn/FnTraceOut
'       CesDebug.BeginLog、CesDebug.StopTrace
'------------------------------------------------
Friend Class CesDebug
    ''' <summary>
    ''' The writer and the listener are created together in SetLogFile and released together in
    ''' StopTrace.
    ''' </summary>
    Private Shared m_oTraceLog As System.IO.StreamWriter
    Private Shared m_oListener As Diagnostics.TextWriterTraceListener

    ''' <summary>
    ''' The path passed to SetLogFile is stored here as well.
    ''' </summary>
    Public Shared m_sLogFilePath As String = "d:\ces_log.txt"

    ''' <summary>
    ''' Dotted stack of names of the functions being traced, for example "A.B" after FnTraceIn("A")
    ''' and then FnTraceIn("B").
    ''' </summary>
    Private Shared m_sFnNameLst As String = ""
    ''' <summary>
    ''' Tick values start when the class is first used, so spans measured before any SetTimePoint
    ''' call count from type initialization.
    ''' </summary>
    Private Shared m_lInitTimePoint As Long = TimeCounter.GetExactNow.Ticks
    Private Shared m_lPrevTimePoint As Long = TimeCounter.GetExactNow.Ticks

    Private Shared m_iCounter As Integer = 0


    ''' <summary>
    ''' The private constructor prevents instances from being created, so all members are used
    ''' through the class name.
    ''' </summary>
    Private Sub New()

    End Sub

    ''----------------------------
    ''全局调试信息区
    ''   (为了窗体能够随时使用调试功能，以下变量和函数为全局)

    Private Shared m_fDbg As Object

    ''' <summary>
    ''' m_fDbg is typed As Object, so Visible, Show and ShowMessage are resolved at run time; while
    ''' it is Nothing, both Show and ShowDebug do nothing.
    ''' </summary>
    Private Shared Sub Show()
        If m_fDbg Is Nothing Then Exit Sub

        If Not m_fDbg.Visible Then
            m_fDbg.Show()
        End If
    End Sub

    Public Shared Sub ShowDebug(ByVal s As String)
        Show()
        If m_fDbg Is Nothing Then Exit Sub

        m_fDbg.ShowMessage(s)
    End Sub

#Region "生成大致的时间统计表、函数调用层次表"

    ''' <summary>
    ''' The "." separator is added only when the path is non-empty. Indent runs before the timing
    ''' line, so the "in" line is printed one level deeper than the caller's lines.
    ''' </summary>
    Public Shared Sub FnTraceIn(ByVal fnName As String, Optional ByVal getPrevSpan As Boolean = False)
        If Not String.IsNullOrEmpty(m_sFnNameLst) Then
            m_sFnNameLst = m_sFnNameLst & "."
        End If
        m_sFnNameLst = m_sFnNameLst & fnName
        Indent() '(打印函数调用、返回层次)
        If getPrevSpan = True Then
            GetTimeSpanFromPrev(m_sFnNameLst & " in")
        Else
            GetTimeSpanFromInit(m_sFnNameLst & " in")
        End If
    End Sub

    ''' <summary>
    ''' The "out" line is written before Unindent so it lines up with the matching "in" line. The
    ''' last ".fnName" is then cut out: "A.B" with fnName "B" gives "A", and "A.B.C" with "B" gives
    ''' "A.C". A root name has no leading dot, so it is not found and the whole path is cleared.
    ''' </summary>
    Public Shared Sub FnTraceOut(ByVal fnName As String, Optional ByVal getPrevSpan As Boolean = False)
        If getPrevSpan = True Then
            GetTimeSpanFromPrev(m_sFnNameLst & " out")
        Else
            GetTimeSpanFromInit(m_sFnNameLst & " out")
        End If
        Unindent() '(打印函数调用、返回层次)

        Dim i As Integer = m_sFnNameLst.LastIndexOf("." & fnName)
        If i < 0 Then
            m_sFnNameLst = ""
        Else
            m_sFnNameLst = m_sFnNameLst.Substring(0, i) & m_sFnNameLst.Substring(i + Len("." & fnName))
        End If
    End Sub

    ''' <summary>
    ''' Resets both time points and also empties the call path, starting a fresh trace section.
    ''' </summary>
    Public Shared Sub SetTimePoint()
        SetTimePoint("")
        m_sFnNameLst = ""
    End Sub

    Public Shared Sub SetTimePoint(ByVal note As String)
        m_lInitTimePoint = TimeCounter.GetExactNow.Ticks
        m_lPrevTimePoint = TimeCounter.GetExactNow.Ticks
        Trace("设置时间起点[" & note & "] ====================")
    End Sub

    Public Shared Function GetTimeSpanFromInit() As Decimal
        Return GetTimeSpanFromInit("")
    End Function

    ''' <summary>
    ''' The ticks are 100-nanosecond units, so dividing by 10000 gives milliseconds; for example,
    ''' 25,000 ticks gives 2.5. This call also moves the previous point to now, so a following
    ''' GetTimeSpanFromPrev measures from here.
    ''' </summary>
    Public Shared Function GetTimeSpanFromInit(ByVal note As String) As Decimal
        Dim m As Long = TimeCounter.GetExactNow.Ticks
        m_lPrevTimePoint = m
        Dim ts As Decimal = (m - m_lInitTimePoint) / 10000
        Trace("[" & note & "]，距离时间起点为" & ts.ToString & "毫秒。")
        Return ts
    End Function

    Public Shared Function GetTimeSpanFromPrev() As Decimal
        Return GetTimeSpanFromPrev("")
    End Function

    ''' <summary>
    ''' The span is measured before the previous point is advanced, so consecutive calls give
    ''' contiguous intervals.
    ''' </summary>
    Public Shared Function GetTimeSpanFromPrev(ByVal note As String) As Decimal
        Dim m As Long = TimeCounter.GetExactNow.Ticks
        Dim ts As Decimal = (m - m_lPrevTimePoint) / 10000
        m_lPrevTimePoint = m
        Trace("[" & note & "]，距离上次询问时间为" & ts.ToString & "毫秒。")
        Return ts
    End Function

#End Region

    '(给出一个自定义计数器功能)
    Public Shared Function SetCounter() As Integer
        Return SetCounter(0)
    End Function

    Public Shared Function SetCounter(ByVal num As Integer) As Integer
        m_iCounter = num
        Debug0("自定义计数器值设置为" & m_iCounter & "。", False)
        Return m_iCounter
    End Function

    Public Shared Function AddCounter() As Integer
        Return AddCounter(1)
    End Function

    ''' <summary>
    ''' The counter is shared by all callers. num may be negative to count down, and with VB's
    ''' default overflow checking, passing Integer.MaxValue throws.
    ''' </summary>
    Public Shared Function AddCounter(ByVal num As Integer) As Integer
        m_iCounter = m_iCounter + num
        Debug0("自定义计数器值累加到" & m_iCounter & "。", False)
        Return m_iCounter
    End Function
#Region "打开/关闭、清除日志"
    '设置log文件路径
    Public Shared Sub BeginLog(Optional ByVal filePath As String = "d:\ces_log.txt")
        Dim clearOldLog = False
        CesDebug.SetLogFile(filePath, clearOldLog)
    End Sub

    '开始日志
    Public Shared Sub SetLogFile(ByVal filePath As String, Optional ByVal clearOldLog As Boolean = False)
        m_sLogFilePath = filePath
        ' Any earlier listener is detached first, so opening a new file does not leave two
        ' listeners writing.
        StopTrace()
        '系统内置的日志记录函数
        m_oTraceLog = New System.IO.StreamWriter(filePath, Not clearOldLog)
        m_oListener = New Diagnostics.TextWriterTraceListener(m_oTraceLog)
        ' The listener joins the process-wide Trace.Listeners collection, so any other
        ' Diagnostics.Trace output in the process also lands in this file.
        Diagnostics.Trace.Listeners.Add(m_oListener)
    End Sub


    Public Shared Sub StopTrace() '停止跟踪
        ' The listener is removed from Trace.Listeners and closed.
        If m_oListener IsNot Nothing Then
            Diagnostics.Trace.Listeners.Remove(m_oListener)
            m_oListener.Close()
        End If
        If m_oTraceLog IsNot Nothing Then
            m_oTraceLog.Close()
        End If
    End Sub

#End Region

    Public Shared Sub ShowLogFile()
    End Sub

    ''' <summary>
    ''' In LogToFile every type is sent to the debug window, but kInfoDebug is the only type that
    ''' skips the trace output.
    ''' </summary>
    Public Enum CES_DEBUG_INFO
        kInfoTrace = 0 '只记录到日志文件
        kInfoDebug = 1 '只记录到Debug_From
        kInfoError = 2 '记录到日志文件和Debug_From
    End Enum

    Public Shared Sub Trace(ByVal msg As String, Optional ByVal hasTime As Boolean = True)
        Log(CES_DEBUG_INFO.kInfoTrace, msg, hasTime)
    End Sub

    Public Shared Sub Debug0(ByVal msg As String, Optional ByVal hasTime As Boolean = True)
    End Sub

    Public Shared Sub ErrorLog(ByVal msg As String, Optional ByVal hasTime As Boolean = True)
    End Sub

    ''' <summary>
    ''' The indent level belongs to Diagnostics.Trace and is global, affecting every listener, so
    ''' each Indent must be balanced by an Unindent.
    ''' </summary>
    Public Shared Sub Indent()
        Diagnostics.Trace.Indent()
    End Sub

    Public Shared Sub Unindent()
        Diagnostics.Trace.Unindent()
    End Sub

    Private Shared Sub Log(ByVal infoType As CES_DEBUG_INFO, ByVal msg As String, Optional ByVal hasTime As Boolean = True)
        LogToFile(infoType, msg, hasTime)
    End Sub

    Private Shared Sub LogToFile(ByVal infoType As CES_DEBUG_INFO, ByVal msg As String, Optional ByVal hasTime As Boolean = True)
        Dim m_s As String = ""

        '(一般仅记录/显示时间)
        If hasTime Then
            ' With hasTime True, a trace line looks like "<current time> (trace): msg"; with
            ' False, only msg is written.
            m_s = m_s & Now.ToString
            If infoType = CES_DEBUG_INFO.kInfoTrace Then
                m_s = m_s & " (trace): "
            ElseIf infoType = CES_DEBUG_INFO.kInfoDebug Then
                m_s = m_s & " (debug): "
            ElseIf infoType = CES_DEBUG_INFO.kInfoError Then
                m_s = m_s & " (error): "
            Else
                m_s = m_s & " (other): "
            End If
        End If
        '--
        m_s = m_s & msg

        '写入日志文件:
        If infoType <> CES_DEBUG_INFO.kInfoDebug Then
            Diagnostics.Trace.WriteLine(m_s)
            ' The flush after every line makes entries visible in the file immediately, at the
            ' cost of a disk write per call.
            Diagnostics.Trace.Flush()
        End If

        '显示在调试窗口上:
        ShowDebug(m_s)

    End Sub

    Public Shared Function Read(ByVal filePath As String) As String
        Return ""
    End Function

    Public Shared Sub UnitTest_DEBUG(Optional ByVal fileName As String = "ces_cax_log.txt", Optional ByVal s As Object = "", Optional ByVal hasNow As Boolean = True, Optional ByVal pre As String = "")
        ' On Error Resume Next ignores every failure, for example a missing target folder, so a
        ' failed write is silently dropped. The line format is "timestamp pre s", with a single
        ' space in place of the timestamp when hasNow is False.
        On Error Resume Next
        Dim w As New System.IO.StreamWriter("c:\1\" & fileName, True) '如果不存在，创建； 追加。
        w.WriteLine(IIf(hasNow, System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss:fff"), " ") & " " & pre & " " & s)
        w.Close() '这一步也不会等待写磁盘完成的...
        '辩证看： 用时就是用于写文件的时间。。。。。
    End Sub

    ''' <summary>
    ''' The second collection reclaims objects released only after their finalizers ran in the first
    ''' pass.
    ''' </summary>
    Private Shared Sub GCClear()
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    '--------------------------------------------------
    Public Shared Sub UnitTest_TimeStart()
        ' m_lPrevTimePoint is shared with GetTimeSpanFromPrev, so mixing these timers with the
        ' trace timers shifts each other's starting point.
        m_lPrevTimePoint = TimeCounter.GetExactNow.Ticks
    End Sub

    Public Shared Sub UnitTest_TimeEnd(Optional ByVal name As String = "")
        Dim m As Long = TimeCounter.GetExactNow.Ticks
        Dim ts As Decimal = (m - m_lPrevTimePoint) / 10000
        ' The span is in milliseconds and is divided by 1000 for seconds; for example, 12345.6 ms
        ' is written as "12.346".
        UnitTest_DEBUG("ces_cax_log.txt", name & " 花费  " & Format(ts / 1000, "0.000") & " 秒")
        m_lPrevTimePoint = TimeCounter.GetExactNow.Ticks
    End Sub

End Class
End Namespace
