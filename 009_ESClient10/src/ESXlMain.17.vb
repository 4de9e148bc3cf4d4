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
    ''' Runs d on Excel's thread: at once when called there or when no thread was captured, else
    ''' waiting for it; with async other than 0 it is queued and the caller goes on.
    ''' </summary>
    Public Sub Invoke(ByVal d As SendOrPostCallback, ByVal state As Object, ByVal async As Integer)
        If m_oUIContext Is Nothing Then
            d(state)
        ElseIf async <> 0 Then
            m_oUIContext.Post(d, state)
        ElseIf SynchronizationContext.Current Is m_oUIContext Then
            d(state)
        Else
            m_oUIContext.Send(d, state)
        End If
    End Sub
End Class
