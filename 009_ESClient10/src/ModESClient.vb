''' <summary>
''' The add-in's own timer calls and the template password of the session (the client, 001, has
''' a module of the same name for its side).
''' </summary>
Public Module ModESClient
    ''' <summary>The template password the session read from ES_TmpSafe when a form opened.</summary>
    Public g_sTmpPwd As String = ""
    Public Delegate Sub callBack(ByVal hwnd As Integer, ByVal uMsg As Integer, ByVal idEvent As Integer, ByVal dwTime As Integer)
    Public Declare Function SetTimer Lib "user32" Alias "SetTimer" (ByVal hWnd As Integer, ByVal nIDEvent As Integer, ByVal uElapse As Integer, ByVal lpTimerFunc As callBack) As Integer
    Public Declare Function KillTimer Lib "user32" Alias "KillTimer" (ByVal hWnd As Integer, ByVal nIDEvent As Integer) As Integer
End Module
