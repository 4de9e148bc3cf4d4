' Lets the user edit a reminder text and insert <group.item> placeholders taken from system
' variables and from the fields of one query. One ShowAndReturn overload takes a cESQry directly.
' The other wraps a set of template fields in a temporary cESQry and delegates to the first. Both
' store state in the form's fields before showing the form modally. Load then builds the tree and
' fills the text box, double-clicks insert placeholders, and OK hands the edited text back through
' desc.
Imports ESBasic.Helpers
Imports ES.ESPub
Imports ESBasic.CheckUtil

Namespace FenvaVex
Public Class frmDgn_CustomNoticeRmd
    Inherits BaseDialogForm

    ''' <summary>
    ''' When False, the tree lists only the first two system variable names.
    ''' </summary>
    Private m_bShowQryDataDetail As Boolean
    Private m_bHasNewLine As Boolean

    Private m_oQry As cESQry
    Private m_arrSysVarNames() As String
    Private m_sDesc As String

    ''' <summary>
    ''' Returns True only when closed through OK; desc is updated only in that case.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal showQryDataDetail As Boolean, ByVal hasNewLine As Boolean, ByVal qry As cESQry, ByRef sysVarNames() As String, ByRef desc As String) As Boolean
        Me.m_bShowQryDataDetail = showQryDataDetail
        Me.m_bHasNewLine = hasNewLine
        Me.m_oQry = qry
        Me.m_arrSysVarNames = sysVarNames
        Me.m_sDesc = desc

        Me.ShowDialog()

        Dim bRet As Boolean = Me.DialogResult.Equals(Windows.Forms.DialogResult.OK)

        If bRet Then
            desc = Me.m_sDesc
        End If

        Return bRet
    End Function

    ''' <summary>The same for a template's table (frmRun_TmpRmd): its fields flds are offered as &lt;table.field&gt;.</summary>
    Public Overloads Function ShowAndReturn(ByVal showQryDataDetail As Boolean, ByVal hasNewLine As Boolean, ByVal flds As ESRtFields, ByRef sysVarNames() As String, ByRef desc As String) As Boolean
        ' q.Name is overwritten on each pass, so the group node shows the DtName of the last
        ' field.
        Dim q As New cESQry
        For Each f As ESRtField In flds
            q.Name = f.DtName
            ' The numeric Id becomes the string FldId, which later forms the leaf key "F" & FldId.
            q.Flds.Add(New cESQryFld With {.FldId = CStr(f.Id), .FldName = f.Name})
        Next
        Return ShowAndReturn(showQryDataDetail, hasNewLine, q, sysVarNames, desc)
    End Function

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' No makes ShowAndReturn return False.
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub CmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOk.Click
        Me.m_sDesc = txtDesc.Text
        If Not Me.m_bHasNewLine Then
            ' Only CR+LF pairs are stripped when newlines are not allowed.
            Me.m_sDesc = Replace(Me.m_sDesc, vbCrLf, "")
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmDgn_CustomNotice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim oQryFld As cESQryFld
        tv.AddNode("S0", LoadResString(34954), "", "", True, False, False, False, Nothing)
        Dim iCount As Integer = UBound(Me.m_arrSysVarNames)
        ' Indices start at 0 here and keys are shifted by one, so S1 holds name 0. With 5 names
        ' and details hidden, only S1 and S2 are added.
        For i = 0 To iCount
            If Not m_bShowQryDataDetail Then
                If i >= 2 Then Exit For
            End If
            tv.AddNode("S" & (i + 1), Me.m_arrSysVarNames(i), "S0", "", "", False, False, False, Nothing)
        Next i

        ' The query's fields all hang under this single group node, keyed "Q" & Id.
        tv.AddNode("Q" & Me.m_oQry.Id, Me.m_oQry.Name, "", "", True, False, False, False, Nothing)
        For i = 0 To Me.m_oQry.Flds.Count - 1
            oQryFld = Me.m_oQry.Flds.Item(i)
            With oQryFld
                tv.AddNode("F" & .FldId, .FldName, "Q" & Me.m_oQry.Id, "", "", False, False, False, Nothing)
            End With
        Next
        Me.txtDesc.Text = Me.m_sDesc
    End Sub

    Private Sub Tv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tv.DoubleClick
        Dim ss As Integer
        Dim sText As String
        Dim sTag As String = tv.CurrentNode.Name
        ' S0 and Q* nodes are headers and insert nothing.
        If sTag = "S0" Or Strings.Left(sTag, 1) = "Q" Then Exit Sub

        ' A leaf "Amount" under a query named "Order" gives "<Order.Amount>".
        Dim nodeText As String = "<" & tv.CurrentNode.Parent.Text & "." & tv.CurrentNode.Text & ">"
        ' With no selection, the placeholder is inserted at the caret with space padding.
        ' Otherwise it replaces the selected text.
        If txtDesc.SelectionLength = 0 Then
            ss = txtDesc.SelectionStart
            sText = txtDesc.Text

            If sText = "" Then
                txtDesc.Text = Trim(nodeText)
                txtDesc.SelectionStart = Len(Trim(nodeText))
            ElseIf ss = 0 Then
                ' At the very start, the placeholder is followed by a space and then the old text.
                txtDesc.Text = Trim(nodeText) & " " & sText
            ElseIf ss = Len(sText) Then
                txtDesc.Text = sText & " " & Trim(nodeText)
                txtDesc.SelectionStart = Len(txtDesc.Text)
            Else
                ' For "abcd" with the caret at 2, the result is "ab<X.Y> cd" and the caret moves
                ' to 7.
                txtDesc.Text = Mid(sText, 1, ss) & Trim(nodeText) & " " & Mid(sText, ss + 1)
                txtDesc.SelectionStart = ss + Len(Trim(nodeText))
            End If
        Else
            txtDesc.SelectedText = Trim(nodeText)
        End If
    End Sub
End Class
End Namespace
