' Modal dialog for editing watermark text. The caller passes the starting text, the system
' variable names and the runtime tables; Load builds a tree from them and shows the text.
' Double-clicking a variable or field node inserts an angle-bracket reference at the caret. Only
' the OK button copies the edited text back, with line breaks removed unless new lines are
' allowed.
Option Strict Off
Imports System.Windows.Forms
Namespace FenvaVex
Public Class frmDgn_CustomWaterMarking
#Region "成员变量"
    Private m_bHasNewLine As Boolean
    Private m_oRtts As ESRtTables
    Private m_arrSysVarNames() As String
    Private m_sDesc As String
#End Region

#Region "Public 方法/属性/事件"
    ''' <summary>
    ''' The fields must be set before ShowDialog because the Load handler reads them. desc is
    ''' written back only when the dialog ends with OK, so after Cancel the caller's text is
    ''' untouched and the function returns False.
    ''' </summary>
    Public Function ShowAndReturn(ByVal hasNewLine As Boolean, ByVal rtts As ESRtTables, ByRef sysVarNames() As String, ByRef desc As String) As Boolean
        m_bHasNewLine = hasNewLine
        m_oRtts = rtts
        m_arrSysVarNames = sysVarNames
        m_sDesc = desc
        Me.ShowDialog()

        ShowAndReturn = (Me.DialogResult.Equals(Windows.Forms.DialogResult.OK))
        If ShowAndReturn Then desc = m_sDesc
    End Function
#End Region

#Region "私有方法/属性/事件"

    Private Sub CmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub CmdOk_Click(sender As Object, e As EventArgs) Handles CmdOk.Click
        m_sDesc = Me.txtDesc.Text
        If m_bHasNewLine = False Then
            ' Only CRLF pairs are removed, so a lone CR or LF in pasted text remains.
            m_sDesc = Replace(m_sDesc, vbCrLf, "")
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub frmDgn_CustomWaterMarking_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call Me.InitTree
        Me.txtDesc.Text = Me.m_sDesc
    End Sub

    Private Sub InitTree()
        Dim i As Integer
        Dim oRtt As ESRtTable
        Dim oFld As ESRtField
        Dim oColor As Color

        ' The root node keyed S0 holds the system variables, with children keyed S1 up to Sn for
        ' array indexes 1 to the upper bound. The double-click handler tells node kinds apart by
        ' these key prefixes.
        Me.tv.AddNode("S0", ResourceControl.LoadResString(CStr(34954)), "", "", CStr(True), False, False, False, oColor, -1)

        For i = 1 To UBound(m_arrSysVarNames)
            Me.tv.AddNode("S" & CStr(i), m_arrSysVarNames(i), "S0", "", "", False, False, False, oColor, -1)
        Next i

        If Me.m_oRtts Is Nothing = False Then
            For Each oRtt In Me.m_oRtts
                ' Only standard-style tables are listed, each keyed T plus its Id. Its fields are
                ' keyed F plus the field Id. The alias is shown when it is non-empty, otherwise
                ' the name.
                If oRtt.Style = CESEnum_TabStyle.g_coESTabStyleStandart Then
                    tv.AddNode("T" & CStr(oRtt.Id), CStr(IIf(String.IsNullOrEmpty(oRtt.Alias), oRtt.Name, oRtt.Alias)), "", "", CStr(True), False, False, False, oColor, -1)
                    For Each oFld In oRtt.Fields
                        tv.AddNode("F" & CStr(oFld.Id), CStr(IIf(String.IsNullOrEmpty(oFld.Alias), oFld.Name, oFld.Alias)), "T" & CStr(oRtt.Id), "", "", False, False, False, oColor, -1)
                    Next
                End If
            Next
        End If
    End Sub
    Private Sub Tv_DoubleClick(sender As Object, e As EventArgs) Handles tv.DoubleClick

        Dim sKeyHead As String = Me.tv.CurrentNode.Name
        If sKeyHead = "S0" Or Strings.Left(sKeyHead, 1) = "T" Then Exit Sub

        Dim sOldString As String
        '不是S0和T，则是系统变量或字段
        Dim s As String = "<" & Me.tv.CurrentNode.Parent.Text
        ' For a field Amount under a table shown as Orders, this builds <Orders.Amount>.
        s = s & "." & Me.tv.CurrentNode.Text & ">"

        If Me.txtDesc.SelectionLength = 0 Then
            Dim vSelStart As Integer

            vSelStart = Me.txtDesc.SelectionStart
            sOldString = Me.txtDesc.Text

            If sOldString = "" Then
                Me.txtDesc.Text = Trim(s)
                Me.txtDesc.SelectionStart = Len(Trim(s))
            Else
                ' A separating space goes only on the side facing existing text. For example, abcd
                ' with the caret at 2 and token <T.F> becomes ab<T.F> cd, with the caret at 7.
                If vSelStart = 0 Then
                    Me.txtDesc.Text = Trim(s) & " " & sOldString
                ElseIf vSelStart = Len(sOldString) Then
                    Me.txtDesc.Text = sOldString & " " & Trim(s)
                    Me.txtDesc.SelectionStart = Len(Me.txtDesc.Text)
                Else
                    Me.txtDesc.Text = Mid(sOldString, 1, vSelStart) & Trim(s) & " " & Mid(sOldString, vSelStart + 1)
                    Me.txtDesc.SelectionStart = vSelStart + Len(Trim(s))
                End If
            End If
        Else
            ' A selection is replaced by the token with no spaces added.
            Me.txtDesc.SelectedText = Trim(s)
        End If
    End Sub
#End Region

End Class
End Namespace
