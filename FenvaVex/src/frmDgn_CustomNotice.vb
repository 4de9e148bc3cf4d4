' Lets the user edit a notice text and insert placeholders of the form <group.item> by
' double-clicking entries in a tree of system variables and workflow fields. ShowAndReturn stores
' its arguments in the form's fields, then shows the form modally. The Load handler builds the
' tree from those fields and fills the text box. A double-click on a leaf inserts its placeholder
' at the caret. OK copies the text back into the fields, and desc is written back to the caller
' only when the dialog ended with OK.
Imports ESBasic.Helpers
Imports ES.ESPub
Imports ESBasic.CheckUtil

Namespace FenvaVex
Public Class frmDgn_CustomNotice
    Inherits BaseDialogForm

    Private m_bHasNewLine As Boolean

    Private m_oWftFlds As cWftFlds
    Private m_arrSysVarNames() As String
    Private m_sDesc As String
    Private m_iNoticeType As CESEnum_wftNoticeType

    ''' <summary>
    ''' Returns True only when closed through OK; sysVarNames is passed ByRef but is only read.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal noticeType As CESEnum_wftNoticeType, ByVal hasNewLine As Boolean, ByVal descTitle As String, ByVal wftFlds As cWftFlds, ByRef sysVarNames() As String, ByRef desc As String) As Boolean
        Me.m_bHasNewLine = hasNewLine
        m_iNoticeType = noticeType
        Me.m_oWftFlds = wftFlds
        Me.m_arrSysVarNames = sysVarNames
        Me.m_sDesc = desc
        Label2.Text = descTitle

        Me.ShowDialog()

        ' Cancel sets No, so any result other than OK returns False and leaves the caller's desc
        ' untouched.
        Dim bRet As Boolean = Me.DialogResult.Equals(Windows.Forms.DialogResult.OK)

        If bRet Then
            desc = Me.m_sDesc
        End If

        Return bRet
    End Function

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub CmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOk.Click
        Me.m_sDesc = txtDesc.Text
        If Not Me.m_bHasNewLine Then
            ' Replace removes only CR+LF pairs, so a lone CR or LF stays in the text.
            Me.m_sDesc = Replace(Me.m_sDesc, vbCrLf, "")
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmDgn_CustomNotice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The title suffix is the resource string whose id is offset by the notice type's integer
        ' value.
        Me.Text = Me.Text & "---" & LoadResString(34965 + CInt(m_iNoticeType))
        Dim i, iRttId As Integer
        Dim oWftFld As CESType_wftFld
        tv.AddNode("S0", LoadResString(34954), "", "", True, False, False, False, Nothing)
        ' The loop below starts at index 1, so element 0 is never shown. For notice types other
        ' than 3 the last three names are also dropped: with 6 names (UBound 5) only names 1 and 2
        ' are listed.
        Dim iCount As Integer = UBound(Me.m_arrSysVarNames)
        If m_iNoticeType <> 3 Then
            iCount = iCount - 3
        End If
        For i = 1 To iCount
            tv.AddNode("S" & i, Me.m_arrSysVarNames(i), "S0", "", "", False, False, False, Nothing)
        Next i
        ' Holds the RttId of the last table node added. A new table node is created whenever a
        ' listed field's RttId differs from the previous one.
        iRttId = 0
        For i = 0 To Me.m_oWftFlds.Count - 1
            oWftFld = Me.m_oWftFlds.Item(i)
            With oWftFld
                ' Only fields with Style 1 appear in the tree.
                If .Style = 1 Then
                    If .RttId <> iRttId Then
                        tv.AddNode("T" & .RttId, .DtName, "", "", True, False, False, False, Nothing)
                        iRttId = .RttId
                    End If
                    tv.AddNode("F" & .RtfId, .RtfName, "T" & iRttId, "", "", False, False, False, Nothing)
                End If
            End With
        Next
        Me.txtDesc.Text = Me.m_sDesc
    End Sub

    Private Sub Tv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tv.DoubleClick
        Dim ss As Integer
        Dim sText As String
        Dim sTag As String = tv.CurrentNode.Name
        ' S0 and T* nodes are group headers, so only leaf nodes insert text.
        If sTag = "S0" Or Strings.Left(sTag, 1) = "T" Then Exit Sub

        ' A leaf "Amount" under parent "Order" gives "<Order.Amount>".
        Dim nodeText As String = "<" & tv.CurrentNode.Parent.Text & "." & tv.CurrentNode.Text & ">"
        ' With no selection, the placeholder is inserted at the caret and padded with a space.
        ' Otherwise it replaces the selected text.
        If txtDesc.SelectionLength = 0 Then
            ss = txtDesc.SelectionStart
            sText = txtDesc.Text

            If sText = "" Then
                txtDesc.Text = Trim(nodeText)
                txtDesc.SelectionStart = Len(Trim(nodeText))
            ElseIf ss = 0 Then
                txtDesc.Text = Trim(nodeText) & " " & sText
            ElseIf ss = Len(sText) Then
                txtDesc.Text = sText & " " & Trim(nodeText)
                txtDesc.SelectionStart = Len(txtDesc.Text)
            Else
                ' For "abcd" with the caret at 2, the result is "ab<X.Y> cd" and the caret moves
                ' to 2+5=7, just after the placeholder.
                txtDesc.Text = Mid(sText, 1, ss) & Trim(nodeText) & " " & Mid(sText, ss + 1)
                txtDesc.SelectionStart = ss + Len(Trim(nodeText))
            End If
        Else
            txtDesc.SelectedText = Trim(nodeText)
        End If
    End Sub

End Class
End Namespace
