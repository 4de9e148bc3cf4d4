Namespace FenvaVex
Public Class frmDgn_CustomParam
    Private m_sExp As String                        '值
    Private m_arrSysVars As New Dictionary(Of String, String)    '系统变量

    '传递过来的表达式
    Public Overloads Function ShowAndReturn(ByRef exp As String) As System.Windows.Forms.DialogResult
        ' exp is passed ByRef and written back only when the dialog ends with OK, so Cancel leaves
        ' the caller's string unchanged. The result is read from DialogResult after the
        ' parameterless overload returns.
        m_sExp = exp
        Me.ShowAndReturn()
        ShowAndReturn = DialogResult
        If DialogResult = Windows.Forms.DialogResult.OK Then
            exp = m_sExp
        End If
    End Function

    Private Sub frmDgn_Exp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' InitTree must run first because InitForm's GetSysDesc lookups read m_arrSysVars, which
        ' InitTree fills. In the other order every lookup would return "" and the samples would
        ' show empty brackets.
        InitTree()
        InitForm()
    End Sub

    Private Sub InitForm()
        If Len(m_sExp) > 0 Then
            txtExp.Text = m_sExp
        End If

        ' Each {n} placeholder takes the text of a system variable in angle brackets, the same
        ' form AddExp inserts. The token is built first so it can be embedded as argument 4,
        ' giving for example MD5(<login>#<timestamp>#source).
        m_sSample1 = "?account=<{0}>&&pwd=<{1}>&&_t=<{2}>&&source={3}&&token={4}"
        ' Doubled quotes in the literal give each argument its own quoted field, with fields
        ' separated by spaces.
        m_sSample2 = """<{0}>"" ""<{1}>"" ""<{2}>"" ""{3}"" ""{4}"""
        Dim sToken As String = "MD5(<{0}>#<{1}>#{2})"
        sToken = String.Format(sToken, GetSysDesc("{vUserLogin}"), GetSysDesc("{vTimeStamp}"), "source")
        m_sSample1 = String.Format(m_sSample1, GetSysDesc("{vUserLogin}"), GetSysDesc("{vUserPwd}"), GetSysDesc("{vTimeStamp}"), "source", sToken)
        m_sSample2 = String.Format(m_sSample2, GetSysDesc("{vUserLogin}"), GetSysDesc("{vUserPwd}"), GetSysDesc("{vTimeStamp}"), "source", sToken)
        lnkSample1.Text = ResourceControl.LoadResString("R45561", "示例1（适用于URL参数）：") & m_sSample1
        lnkSample2.Text = ResourceControl.LoadResString("R45562", "示例2（适用于外部程序参数）：") & m_sSample2

    End Sub

    Private m_sSample1 As String
    Private m_sSample2 As String


    ''' <summary>
    ''' Returns "" when the key is absent, so a missing variable yields "&lt;&gt;" in a sample
    ''' instead of throwing.
    ''' </summary>
    Private Function GetSysDesc(ByVal key As String) As String
        If m_arrSysVars.ContainsKey(key) Then
            GetSysDesc = m_arrSysVars(key)
        Else
            GetSysDesc = ""
        End If
    End Function

    Private Sub InitTree()
        Dim i As Integer, ret As Integer
        Dim arr1() As String, arr2() As String
        Dim sValue As String, sDesc As String
        sValue = ""
        sDesc = ""
        Dim exp As New cExpressionWrapper
        ' sValue and sDesc come back as comma-separated lists that are matched by position.
        ' Entries from the sDesc list become the dictionary keys, and entries from the sValue list
        ' become the values and the node text.
        exp.GetSysVar(sValue, sDesc, False)
        arr1 = Split(sValue, ",")
        arr2 = Split(sDesc, ",")
        ret = arr2.Length
        ' The loop count comes from the sDesc list. Each entry there must be unique, because
        ' Dictionary.Add throws on a repeated key.
        For i = 0 To ret - 1
            m_arrSysVars.Add(arr2(i), arr1(i))
        Next
        tvType.AddNode("S0", ResourceControl.LoadResString(34954), "", "", True, False, False, False, Nothing, -1)
        Dim k As Integer = 1
        For Each kv As KeyValuePair(Of String, String) In m_arrSysVars
            ' Child node names S1..Sn carry the "S" prefix that AddExp checks to wrap the text in
            ' angle brackets.
            tvType.AddNode("S" & k, kv.Value, "S0", "", "", False, False, False, Nothing, -1)
            k += 1
        Next
        tvType.AddNode("F0", ResourceControl.LoadResString("R45560", "函数"), "", "", True, False, False, False, Nothing, -1)
        tvType.AddNode("F1", "MD5()", "F0", "", "", False, False, False, Nothing, -1)
        tvType.AddNode("F2", "BASE64()", "F0", "", "", False, False, False, Nothing, -1)
        tvType.ExpandAll()
        tvType.SelectedNode = tvType.Nodes(0)
    End Sub

    Private Sub tvType_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvType.MouseDoubleClick
        AddExp()
    End Sub

    Private Sub AddExp()
        Dim str As String
        ' The two group roots, S0 and F0, insert nothing. Any other node replaces the current
        ' selection in txtExp, or is inserted at the caret.
        Select Case tvType.CurrentNode.Name
            Case "S0"
                Exit Sub
            Case "F0"
                Exit Sub
            Case Else
                str = tvType.CurrentNode.Text
                ' Function nodes fall through unchanged, so "MD5()" is inserted exactly as shown.
                If tvType.CurrentNode.Name.StartsWith("S") Then
                    str = "<" & str & ">"
                ElseIf tvType.CurrentNode.Name.StartsWith("F") Then
                End If
                txtExp.SelectedText = str
                txtExp.Focus()
        End Select
    End Sub

    Private Sub TxtExp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExp.TextChanged
        cmdOk.Enabled = True
    End Sub

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Dim str As String
        ' Line breaks are removed and the ends trimmed, so a multi-line entry is saved as a single
        ' line.
        str = Replace(txtExp.Text, vbCrLf, "")
        str = Trim(str)
        m_sExp = str
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub lnkSample1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkSample1.Click
        txtExp.Clear()
        ' Only sample 1 has "&&" collapsed to "&" before insertion, giving
        ' "?account=<...>&pwd=..."; sample 2 is inserted as built.
        txtExp.AppendText(m_sSample1.Replace("&&", "&"))
    End Sub

    Private Sub lnkSample2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkSample2.Click
        txtExp.Clear()
        txtExp.AppendText(m_sSample2)
    End Sub
End Class
End Namespace
