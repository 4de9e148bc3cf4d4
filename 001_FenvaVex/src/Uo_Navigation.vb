Namespace FenvaVex
''' <summary>
''' The navigation (导航) tab of the main window.
''' </summary>
Public Class Uo_Navigation
    Inherits Uo_BaseControl
End Class
End Namespace
