Namespace FenvaVex
''' <summary>
''' The document management (DMS) tab of the main window.
''' </summary>
Public Class uo_DMS
    Inherits Uo_BaseControl
End Class
End Namespace
