' Helpers for WinForms windows and controls: pausing and resuming repaints with the Win32
' WM_SETREDRAW message, restoring and raising a window by its handle, measuring a string's encoded
' byte length, filling menu items and combo boxes from comma-separated lists, and making a
' MetroFramework text box transparent. The routines do not depend on each other, except that
' SetTxtboxTransparent goes through the private SetStyle helper.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Text
Imports ESCore.ModFuncForString
Imports ESCore.ModFuncForIni


Imports ClESRule.ExpCalc
Imports ESCore
Imports ClESNfs
Imports CLDBCommon 
Imports MetroFramework


Imports Ocx11

Namespace FenvaVex

Module ModUIFunc

    ''' <summary>
    ''' Pair SuspendDrawing with ResumeDrawing around bulk updates. While drawing is suspended the
    ''' control does not repaint, and passing Redraw True forces a Refresh so the pending changes
    ''' appear.
    ''' </summary>
    Public Class DrawingControl
        Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        Private Const WM_SETREDRAW As Integer = 11

        Public Shared Sub ResumeDrawing(ByVal Target As Control, ByVal Redraw As Boolean)
            SendMessage(Target.Handle, WM_SETREDRAW, 1, 0)
            If Redraw Then
                Target.Refresh()
            End If
        End Sub

        Public Shared Sub SuspendDrawing(ByVal Target As Control)
            SendMessage(Target.Handle, WM_SETREDRAW, 0, 0)
        End Sub

        Public Shared Sub ResumeDrawing(ByVal Target As Control)
            ResumeDrawing(Target, True)
        End Sub
    End Class

    Public Sub ActiveProcByHwnd(hwnd As Int32)
        Application.DoEvents()

        Dim lRes As Int32
        ' Index -16 reads the window style. The tested bit is the minimized flag, so only a
        ' minimized window is restored before it is raised.
        lRes = NativeMethods.GetWindowLong(New IntPtr(hwnd), -16)
        '判断窗口是否最小化了
        If (lRes And 536870912) = 536870912 Then
            NativeMethods.ShowWindow(New IntPtr(hwnd), NativeMethods.ShowWindowCommands.Restore)
        End If

        ' Making the window topmost and then non-topmost lifts it above other windows without
        ' leaving it pinned; flag 3 keeps its size and position.
        NativeMethods.SetWindowPos(New IntPtr(hwnd), New IntPtr(-1), 0, 0, 0, 0, 3UI)
        NativeMethods.SetWindowPos(New IntPtr(hwnd), New IntPtr(-2), 0, 0, 0, 0, 3UI)
        NativeMethods.SetForegroundWindow(New IntPtr(hwnd))
    End Sub

    ''' <summary>
    ''' 不包含Null的字符串
    ''' </summary>
    Public Function LenReal(ByVal stringName As String) As Integer
        ' Counts bytes in the default encoding, so a character stored as two bytes counts twice;
        ' Nothing or an empty string gives 0.
        If Len(stringName) = 0 Then Return 0
        Return Encoding.Default.GetByteCount(stringName)
    End Function


    Public Sub AdjustMenu(ByVal captions As String, ByVal menuItem() As Windows.Forms.ToolStripMenuItem, count As Integer)
        Dim btns() As String
        Dim index As Integer

        ' The help caption is dropped when it is the whole list or follows a comma, and every "-"
        ' separator is dropped too. For example, "Open,-,Save,Help" becomes "Open,Save", which
        ' shows items 0 and 1 and hides items 2 through count-1.
        Dim s As String = IIf((captions Is Nothing Or captions = LoadResString("45508", "帮助")), "", captions)
        s = s.Replace("," & LoadResString("45508", "帮助"), "")
        s = s.Replace(",-", "")
        Dim MaxIndex As Integer = -1
        If s <> "" Then

            btns = Split(s, ",")
            MaxIndex = UBound(btns)

            For index = 0 To MaxIndex

                menuItem(index).Enabled = True
                menuItem(index).Text = btns(index)
                menuItem(index).Visible = True


            Next
        End If
       
        For index = MaxIndex + 1 To count - 1
            menuItem(index).Visible = False
        Next
    End Sub

    Public Sub InitCboSelectAll(ByRef grd As MyGrid, ByRef cbo As MyCbo, cols As String)
        If cbo.Items.Count > 0 Then
            cbo.Clear()
        End If
        Dim arr() As String = Split(cols, ",")
        ' The first entry has value -1. Each later entry is a grid column whose index comes from
        ' cols, which must hold only integers.
        cbo.Items.Add(New CboItem(LoadResString("R12"), -1))
        Dim i As Integer
        For i = 0 To UBound(arr)
            cbo.Items.Add(New CboItem(Trim(grd.HeaderText(CInt(arr(i)))), CInt(arr(i))))
        Next
    End Sub

    Public Sub SetTxtboxTransparent(txtControl As MetroFramework.Controls.MetroTextBox)
        SetStyle(txtControl, ControlStyles.SupportsTransparentBackColor, True)
        txtControl.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Control.SetStyle is protected, so it is called through reflection. The function returns
    ''' False when the method isn't found or c is Nothing.
    ''' </summary>
    Private Function SetStyle(c As Control, Style As ControlStyles, value As Boolean) As Boolean
        Dim method As System.Reflection.MethodInfo
        Dim result As Boolean = False
        Dim ctlType As Type = GetType(Control)
        method = ctlType.GetMethod("SetStyle", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        If method IsNot Nothing AndAlso c IsNot Nothing Then
            method.Invoke(c, New Object() {Style, value})
            result = True
        End If
        Return result
    End Function

End Module
End Namespace
