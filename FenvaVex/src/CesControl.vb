' Keeps at most one wait window from these methods open, in a shared field. ShowWaiting first
' closes any earlier one through EndWaiting, then creates, initializes and shows a new one;
' EndWaiting closes it and clears the field.
Namespace FenvaVex
''' <summary>
''' Client-wide operations; the wait window shown during long work.
''' </summary>
Public Class CesControl
    Private Shared m_frmWaiting As frm_WaitingMessage

    Public Shared Sub ShowWaiting(Optional ByVal msg As String = "", Optional ByVal delay As Integer = 0, _
                                  Optional ByVal showTime As Boolean = False, Optional ByVal delayShowTime As Integer = 0, _
                                  Optional ByVal parent As Form = Nothing)
        EndWaiting()
        m_frmWaiting = New frm_WaitingMessage
        m_frmWaiting.Init(msg, delay, showTime, delayShowTime, parent)
        m_frmWaiting.Show()
        ' DoEvents lets the new window paint before the caller's long work ties up the UI thread.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Shared Sub EndWaiting()
        If m_frmWaiting IsNot Nothing Then
            m_frmWaiting.Close()
            m_frmWaiting = Nothing
        End If
    End Sub
End Class
End Namespace
