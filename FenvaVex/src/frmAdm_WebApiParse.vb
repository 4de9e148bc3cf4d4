' Modal dialog that edits a text parameter: ShowAndReturn puts the caller's string in m_sParamStr,
' the load handler shows it in rtx, and btnParse copies rtx back and closes with OK.
Namespace FenvaVex
Public Class frmAdm_WebApiParse

    Private m_sParamStr As String = ""

    Private Sub frmAdm_WebApiParse_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        rtx.Text = m_sParamStr
    End Sub

    ''' <summary>
    ''' 显示窗体并返回参数值
    ''' </summary>
    ''' <param name="paramStr">参数</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ShowAndReturn(ByRef paramStr As String) As DialogResult
        m_sParamStr = paramStr
        Me.ShowDialog()
        Dim result As DialogResult = Me.DialogResult
        Select Case result
            Case Windows.Forms.DialogResult.OK
                ' Only OK writes back; closing the dialog any other way leaves the caller's string
                ' unchanged.
                paramStr = m_sParamStr
        End Select
        Return result
    End Function

    Private Sub btnParse_Click(sender As Object, e As EventArgs) Handles btnParse.Click
        m_sParamStr = rtx.Text
        ' Set before Close so that ShowAndReturn reads OK once ShowDialog returns.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
