Imports System.Threading

Partial Public Class ESXlMain
    ' The thread that created the controller: Excel's, where menu commands must run.
    Private ReadOnly m_oUIContext As SynchronizationContext = SynchronizationContext.Current

    ''' <summary>
    ''' The add-in's own controller, when no client (FenvaVex operator) is handed over.
    ''' </summary>
    Friend Sub New()
    End Sub

    ''' <summary>
    ''' Runs d (a SendOrPostCallback, or a Sub without parameters as Connect's late-bound callers
    ''' pass it) on Excel's thread: at once when called there or when no thread was captured, else
    ''' waiting for it; with async other than 0 it is queued and the caller goes on.
    ''' </summary>
    Public Sub Invoke(ByVal d As SendOrPostCallback, ByVal state As Object, ByVal async As Integer)
        Invoke(CType(d, [Delegate]), state, async)
    End Sub

    Public Sub Invoke(ByVal d As [Delegate], ByVal state As Object, ByVal async As Integer)
        Dim cb As SendOrPostCallback = TryCast(d, SendOrPostCallback)
        If cb Is Nothing Then cb = Sub(s) d.DynamicInvoke()
        If m_oUIContext Is Nothing Then
            cb(state)
        ElseIf async <> 0 Then
            m_oUIContext.Post(cb, state)
        ElseIf SynchronizationContext.Current Is m_oUIContext Then
            cb(state)
        Else
            m_oUIContext.Send(cb, state)
        End If
    End Sub
End Class
