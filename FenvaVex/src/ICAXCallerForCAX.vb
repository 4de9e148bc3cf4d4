Namespace FenvaVex
''' <summary>
''' Receives a menu click together with the name of the file it came from.
''' </summary>
Public Interface ICAXCallerForCAX
    ''' <summary>
    ''' CAX的菜单功能
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <param name="mnuItem"></param>
    ''' <remarks></remarks>
    Sub OnClickMenu(ByVal fileName As String, ByVal mnuItem As String)
End Interface
End Namespace
