' Wraps user32 calls on window handles (style, show state, position, foreground and lookup by
' class or title) and adds MouseHook, a message filter for left-button presses. MouseHook's
' methods are Protected, so only a derived class can start and stop the filter with SetHook and
' Unhook. A derived class reacts by overriding OnMouseClick, which does nothing here.
Imports System.Runtime.InteropServices

''' <summary>
''' The user32 functions the add-in calls on Excel's window.
''' </summary>
Friend Class NativeMethods
    ''' <summary>The double-click time, in milliseconds.</summary>
    Friend Shared ReadOnly Property DbClickTime As Integer
        Get
            Return SystemInformation.DoubleClickTime
        End Get
    End Property

    ''' <summary>
    ''' Watches the mouse messages of the add-in's own windows between SetHook and Unhook; a click
    ''' goes to OnMouseClick.
    ''' </summary>
    Friend Class MouseHook
        Implements IMessageFilter

        ''' <summary>
        ''' AddMessageFilter sees only the messages that the calling thread's Windows Forms loop
        ''' dispatches, so presses on windows of other threads never reach the filter.
        ''' </summary>
        Protected Sub SetHook()
            Application.AddMessageFilter(Me)
        End Sub

        Protected Sub Unhook()
            Application.RemoveMessageFilter(Me)
        End Sub

        Protected Overridable Sub OnMouseClick()
        End Sub

        Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Const WM_LBUTTONDOWN As Integer = &H201
            ' Only the press is caught, not the release, so a double click calls OnMouseClick
            ' twice.
            If m.Msg = WM_LBUTTONDOWN Then OnMouseClick()
            ' Returning False lets every message go on to its window; the filter only watches.
            Return False
        End Function
    End Class

    ''' <summary>
    ''' The values are the ShowWindow codes for showing a window normally and for restoring a
    ''' minimized or maximized one.
    ''' </summary>
    Friend Enum ShowWindowCommands As Integer
        Normal = 1
        Restore = 9
    End Enum

    <DllImport("user32.dll")>
    Friend Shared Function GetWindowLong(ByVal hWnd As Int32, ByVal nIndex As Int32) As Int32
    End Function

    <DllImport("user32.dll")>
    Friend Shared Function ShowWindow(ByVal hWnd As Int32, ByVal nCmdShow As ShowWindowCommands) As Boolean
    End Function

    <DllImport("user32.dll")>
    Friend Shared Function SetWindowPos(ByVal hWnd As Int32, ByVal hWndInsertAfter As Int32, ByVal x As Int32, ByVal y As Int32, ByVal cx As Int32, ByVal cy As Int32, ByVal uFlags As UInt32) As Boolean
    End Function

    <DllImport("user32.dll")>
    Friend Shared Function GetForegroundWindow() As IntPtr
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Auto)>
    Friend Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Auto)>
    Friend Shared Function FindWindowEx(ByVal hwndParent As Int32, ByVal hwndChildAfter As Int32, ByVal lpszClass As String, ByVal lpszWindow As String) As Int32
    End Function

    <DllImport("user32.dll")>
    Friend Shared Function SetForegroundWindow(ByVal hWnd As Int32) As Boolean
    End Function
End Class
