Namespace FenvaVex
''' <summary>
''' Delegate types the client invokes asynchronously (BeginInvoke).
''' </summary>
Public Class PubDelegate
    Public Delegate Sub dl_0()
    Public Delegate Sub dl_5(Of T1, T2, T3, T4, T5)(a1 As T1, a2 As T2, a3 As T3, a4 As T4, a5 As T5)
    Public Delegate Sub dl_9(Of T1, T2, T3, T4, T5, T6, T7, T8, T9)(a1 As T1, a2 As T2, a3 As T3, a4 As T4, a5 As T5, a6 As T6, a7 As T7, a8 As T8, a9 As T9)
End Class

''' <summary>A call queued on a control's message loop without arguments.</summary>
Public Delegate Sub MyDelegate()
End Namespace
