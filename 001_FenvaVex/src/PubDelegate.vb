Namespace FenvaVex
''' <summary>
''' Delegate types the client invokes asynchronously (BeginInvoke).
''' </summary>
Public Class PubDelegate
    Public Delegate Sub dl_0()
End Class
End Namespace
