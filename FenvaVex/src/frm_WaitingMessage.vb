' A borderless waiting window that shows a message and, optionally, a running elapsed-time label
' that can stay hidden for a while. Init must store the settings before the form loads. Load
' starts a stopwatch and then does one of two things: with a delay, it hides the form and arms
' Timer1 once; without one, it attaches the owner straight away. After that, Timer1 refreshes the
' time every 100 ms. SetMessage and Close run their work on the form's thread through BeginInvoke
' and Invoke.
Namespace FenvaVex
Public Class frm_WaitingMessage
    ''' <summary>
    ''' 消息文本
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_sMsg As String = ""
    ''' <summary>
    ''' 延迟显示，单位豪秒
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_iDelay As Integer = 0
    ''' <summary>
    ''' 延迟显示时间，单位豪秒
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_iDelayShowTime = 0
    ''' <summary>
    ''' 是否显示耗时
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_bShowTime As Boolean = False
    ''' <summary>
    ''' 秒表对象，用于计时
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_oStopWatch As System.Diagnostics.Stopwatch
    ''' <summary>
    ''' 父窗体
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_oParent As Form
    ''' <summary>
    ''' 父窗体关闭时的处理委托
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_oD As FormClosedEventHandler = AddressOf Close
    ''' <summary>
    ''' 初始化窗口信息
    ''' </summary>
    ''' <param name="msg">消息文本</param>
    ''' <param name="delay">延迟显示，单位豪秒</param>
    ''' <param name="showTime">是否显示耗时</param>
    ''' <param name="delayShowTime">延迟显示时间，单位豪秒</param>
    ''' <remarks></remarks>
    Public Sub Init(Optional ByVal msg As String = "", Optional ByVal delay As Integer = 0, _
                    Optional ByVal showTime As Boolean = False, Optional ByVal delayShowTime As Integer = 0, _
                    Optional ByVal parent As Form = Nothing)
        m_sMsg = msg
        m_iDelay = delay
        m_bShowTime = showTime
        m_iDelayShowTime = delayShowTime
        m_oParent = parent
    End Sub
    ''' <summary>
    ''' Queued with BeginInvoke, so the caller doesn't wait. SetPos runs again because a longer
    ''' message moves the time label.
    ''' </summary>
    Public Sub SetMessage(ByVal msg As String)
        Me.BeginInvoke(New MethodInvoker(Sub()
                                             lblMsg.Text = msg
                                             SetPos()
                                         End Sub))
    End Sub
    ''' <summary>
    ''' Through m_oD, this is also the FormClosed handler on the owner, so closing the owner closes
    ''' this window. Invoke blocks the caller until the close has run on the form's thread.
    ''' </summary>
    Public Sub Close()
        Me.Invoke(New MethodInvoker(Sub()
                                        ClearOwner()
                                        If Me.Owner IsNot Nothing Then
                                            RemoveHandler Me.Owner.FormClosed, m_oD
                                        End If
                                        MyBase.Close()
                                    End Sub))
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub frm_WaitingMessage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        m_oStopWatch = New System.Diagnostics.Stopwatch()
        m_oStopWatch.Start()
        lblMsg.Text = m_sMsg
        If m_iDelayShowTime > 0 Then lblTime.Visible = False
        ' IIf evaluates both branches, so the resource lookup runs even when showTime is False.
        lblTime.Text = IIf(m_bShowTime, ResourceControl.GetErrMsg(ResourceControl.LoadResString("R54971", "已耗时： @ 分 @ 秒..."), 0, 0), "")
        If m_iDelay > 0 Then
            ' Queued so the hide runs after Load returns, leaving the window hidden until the
            ' delay tick shows it.
            Me.BeginInvoke(New MethodInvoker(Sub()
                                                 Me.Hide()
                                             End Sub))
            Timer1.Interval = m_iDelay
            Timer1.Start()
        Else
            If m_bShowTime Then
                InitTimer()
            End If
            Me.BeginInvoke(New MethodInvoker(Sub()
                                                 SetOwner(m_oParent)
                                             End Sub))
        End If
        ' Run last so the form is widened to fit the label text set above.
        SetPos()
    End Sub
    Private Sub InitTimer()
        Me.Timer1.Stop()
        Me.Timer1.Interval = 100
        Me.Timer1.Start()
    End Sub
    Private Sub SetPos()
        ' For example, with lblMsg.Right at 200 and a 90-wide time label, the label sits at 210,
        ' ends at 300, and the form grows to at least 310.
        lblTime.Left = lblMsg.Right + 10
        If Me.Width < lblTime.Right + 10 Then
            Me.Width = lblTime.Right + 10
        End If
    End Sub
    ''' <summary>
    ''' The handler is removed before Owner is cleared, because afterwards the old owner can no
    ''' longer be reached.
    ''' </summary>
    Private Sub ClearOwner()
        If Me.Owner IsNot Nothing Then
            RemoveHandler Me.Owner.FormClosed, m_oD
        End If
        ' The flag is process-wide, so its previous value is restored straight after the Owner change.
        Dim bCheck As Boolean = Control.CheckForIllegalCrossThreadCalls
        Control.CheckForIllegalCrossThreadCalls = False
        Me.Owner = Nothing
        Control.CheckForIllegalCrossThreadCalls = bCheck
    End Sub
    Private Sub SetOwner(ByVal parent As Form)
        If parent Is Nothing Then
            Me.TopMost = True
            Return
        End If
        ' The cross-thread check is suspended only around the Owner change and the handler hookup,
        ' then restored.
        Dim bCheck As Boolean = Control.CheckForIllegalCrossThreadCalls
        Control.CheckForIllegalCrossThreadCalls = False
        Me.Owner = parent
        AddHandler Me.Owner.FormClosed, m_oD
        Control.CheckForIllegalCrossThreadCalls = bCheck
    End Sub
    ''' <summary>
    ''' The first tick after a delay only reveals the window. Later ticks, at 100 ms, update the
    ''' elapsed text.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If m_iDelay > 0 Then
            ' Zeroing the delay makes this branch run exactly once.
            m_iDelay = 0
            Me.BeginInvoke(New MethodInvoker(Sub()
                                                 SetOwner(m_oParent)
                                             End Sub))
            Me.Show()
            ' Without showTime the timer stops here, so no further ticks happen.
            If m_bShowTime Then InitTimer() Else Timer1.Stop()
            Return
        End If
        ' The stopwatch has run since Load, so the delay period is counted too. For example, 125.4
        ' s gives Floor of 2.09, so 2 minutes, and Seconds 5.
        lblTime.Text = ResourceControl.GetErrMsg(ResourceControl.LoadResString("R54971", "已耗时： @ 分 @ 秒..."), Math.Floor(m_oStopWatch.Elapsed.TotalMinutes), m_oStopWatch.Elapsed.Seconds)
        If m_iDelayShowTime > 0 Then
            ' With delayShowTime 3000, the label appears on the first tick after 3 s. Zeroing the
            ' value stops further checks.
            If m_oStopWatch.Elapsed.TotalMilliseconds > m_iDelayShowTime Then
                m_iDelayShowTime = 0
                lblTime.Visible = True
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
End Namespace
