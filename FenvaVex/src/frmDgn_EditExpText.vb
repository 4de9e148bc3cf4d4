' Modal dialog for editing several expressions as one text block, each written as the expression,
' a tab and the field name. ShowAndReturn renders the dictionary into that text. OK parses the
' text back into a new dictionary, then Valid checks each expression against its type. On the
' first error it highlights that expression and keeps the dialog open. The caller's dictionary is
' replaced only when the dialog closes with OK.
Imports System.Text.RegularExpressions
Namespace FenvaVex
Public Class frmDgn_EditExpText
#Region "变量"
    Private m_sRtId As String
    Private m_oTypes As Dictionary(Of String, Integer)
    Private m_oExps As Dictionary(Of String, String)
#End Region
    ''' <summary>
    ''' exps is ByRef because on OK it is swapped for the newly parsed dictionary rather than edited
    ''' in place. The return value is the dialog's result.
    ''' </summary>
    Public Function ShowAndReturn(ByRef exps As Dictionary(Of String, String), _
                                  ByVal types As Dictionary(Of String, Integer), _
                                  ByVal rtId As String) As System.Windows.Forms.DialogResult
        m_oTypes = types
        m_sRtId = rtId

        Dim sTxt As String = ""
        For Each key As String In exps.Keys
            sTxt &= exps(key) & vbTab & key & vbCrLf
        Next
        txtText.Text = sTxt
        txtText.SelectionStart = txtText.Text.Length
        txtText.SelectionLength = 0
        If Me.ShowDialog() = Windows.Forms.DialogResult.OK Then
            exps = m_oExps
        End If
        ShowAndReturn = Me.DialogResult
    End Function

#Region "事件"

    Private Sub frmDgn_EditText_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        txtText.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing without setting OK leaves the caller's dictionary unchanged.
        Me.Close()
    End Sub
#End Region

    Private Function Valid() As Boolean

        Dim oExpVerifier As cExpressionWrapper = New cExpressionWrapper()
        Call oExpVerifier.Conn(g_newConnState)
        If m_sRtId <> "" Then
            Call oExpVerifier.setRt(m_sRtId)
        End If
        Dim r As Boolean
        Dim e As String = ""
        Dim errPos As Integer = 0

        Dim expKeys As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
        Dim bErr As Boolean = False
        For Each expField As String In m_oExps.Keys
            ' Empty expressions, and fields with no entry in the types map, are not verified and
            ' count as valid.
            If String.IsNullOrEmpty(m_oExps(expField)) Then Continue For
            If m_oTypes.ContainsKey(expField) Then
                If oExpVerifier.Verify(m_oTypes(expField), m_oExps(expField), e, True, errPos) = False Then

                    ErrorControl.EchoMsg(oExpVerifier.ErrDescription)
                    Dim iPos As Integer = 0
                    ' Each match is the tab-field ending of one line (newline or end of text). The text from the
                    ' previous match's end up to this match is that field's expression, which may
                    ' span lines, so that span gets highlighted.
                    For Each oMatch As Match In Regex.Matches(txtText.Text, "\t(\s*)(?<fld>\S*)(\s*)(?:\n|$)")
                        If oMatch.Result("${fld}") = expField Then
                            txtText.SelectionStart = iPos
                            txtText.SelectionLength = oMatch.Index - iPos
                            txtText.Focus()
                            Exit For
                        Else
                            iPos = oMatch.Index + oMatch.Length
                        End If
                    Next
                    r = False
                    bErr = True
                    Exit For
                End If
            End If
        Next

        If bErr = False Then
            Valid = True
        Else
            Valid = r
        End If
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Splitting on CR and LF with empty entries removed drops blank lines, so they never reach
        ' an expression.
        Dim sRows() As String = txtText.Text.Split(New Char() {ControlChars.Cr, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)

        m_oExps = New Dictionary(Of String, String)
        Dim sExp As String = ""
        For Each sRow In sRows
            ' Rows without a tab continue a multi-line expression. For example, rows a + and
            ' b<tab>X give X the expression a + CRLF b. Rows after the last tabbed row belong to
            ' no field and are dropped.
            If Not sRow.Contains(vbTab) Then
                sExp &= sRow & vbCrLf
            Else
                ' The field name is everything after the last tab, trimmed, so earlier tabs on the
                ' row stay in the expression. A repeated field keeps its first expression, and the
                ' buffer is cleared either way.
                Dim fld As String = sRow.Substring(sRow.LastIndexOf(vbTab)).Trim()
                sExp &= sRow.Substring(0, sRow.LastIndexOf(vbTab))
                If Not m_oExps.ContainsKey(fld) Then
                    m_oExps.Add(fld, sExp.Trim())
                End If
                sExp = ""
            End If
        Next
        ' If the check fails, the form stays open with the bad expression selected for correction.
        If Valid() = False Then Exit Sub
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
