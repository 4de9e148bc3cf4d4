Namespace FenvaVex
''' <summary>
''' A window handle (of Excel, for example) as owner of a form or message box.
''' </summary>
Public Class WindowWrapper
    Implements System.Windows.Forms.IWin32Window

    Private ReadOnly m_hWnd As IntPtr

    Public Sub New(ByVal handle As IntPtr)
        m_hWnd = handle
    End Sub

    Public ReadOnly Property Handle() As IntPtr Implements System.Windows.Forms.IWin32Window.Handle
        Get
            Return m_hWnd
        End Get
    End Property
End Class
End Namespace
