Namespace FenvaVex
''' <summary>
''' The network file store (NFS) tab of the main window.
''' </summary>
Public Class Uo_NFS
    Inherits Uo_BaseControl
End Class
End Namespace
