' Shows a modal dialog whose browser control renders an HTML string; ShowAndReturn stores the
' string first, and the Load handler assigns it.
Namespace FenvaVex
Public Class frmPub_WebBrowser

    Private m_sHtml As String

    Private Sub frmPub_WebBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            wb.DocumentText = m_sHtml
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub


    ''' <summary>
    ''' 显示信息
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal html As String) As DialogResult
        ' Stored before ShowDialog because Load, raised while the dialog opens, reads this field.
        m_sHtml = html

        Return ShowDialog()
    End Function

End Class
End Namespace
