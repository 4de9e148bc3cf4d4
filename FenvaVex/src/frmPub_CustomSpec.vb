' Dialog for editing a description that can embed placeholders of the form <parent.child>, picked
' from a tree of system variable names and table fields. ShowAndReturn stores the caller's inputs
' in fields and then shows the form modally, so the Load handler can fill the tree and text box
' from them. Double-clicking a leaf inserts its placeholder, and only an OK result writes the
' edited text back into the caller's ByRef argument.
Imports ESMbCore11
Imports ESCore11
Namespace FenvaVex
Public Class frmPub_CustomSpec

    Private m_bHasNewLine As Boolean

    Private m_oTabs As ESRtTables
    Private m_arrSysVarNames() As String
    Private m_sDesc As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Overloads Function ShowAndReturn(hasNewLine As Boolean, tabs As ESRtTables, _
                                 sysVarNames() As String, ByRef desc As String) As Boolean
        m_bHasNewLine = hasNewLine
        m_oTabs = tabs
        m_arrSysVarNames = sysVarNames
        m_sDesc = desc

        Me.ShowDialog()

        ' Cancel sets No rather than OK, so any result other than OK, including closing the
        ' window, returns False and leaves desc unchanged.
        ShowAndReturn = Me.DialogResult.Equals(System.Windows.Forms.DialogResult.OK)
        If ShowAndReturn Then
            desc = m_sDesc
        End If

    End Function

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.No
        Me.Close()
    End Sub

    Private Sub CmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOk.Click
        m_sDesc = txtDesc.Text

        ' When line breaks are not allowed, every CR-LF pair is removed, joining the lines with no
        ' space between them.
        If m_bHasNewLine = False Then
            m_sDesc = Replace(m_sDesc, vbNewLine, "")
        End If


        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmDgn_CustomNotice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Node keys encode the kind: S for system variables under root S0, T plus table Id for
        ' tables, and F plus field Id for fields. The double-click handler relies on the S0 and T
        ' prefixes to skip non-leaf nodes.
        tv.AddNode("S0", ResourceControl.LoadResString(CStr(34954)), "", "", True, False, False, False, Nothing)

        Dim iCount As Integer = m_arrSysVarNames.Length
        Dim iArr As Integer

        For iArr = 0 To iCount - 1
            tv.AddNode("S" & CStr(iArr + 1), m_arrSysVarNames(iArr), "S0", "", "", False, False, False, Nothing)
        Next

        Dim ii As Integer
        Dim jj As Integer = 0
        Dim j As Integer
        Dim pField As ESRtField
        Dim pTab As ESRtTable
        'Append Tabs' names at first lvl of tv
        For ii = 0 To m_oTabs.Count - 1
            pTab = m_oTabs(ii)
            With pTab
                ' Only Normal-style tables are listed, and each field is attached under the key T
                ' plus its RttId.
                If .Style = CESEnum.TabStyle.Normal Then
                    tv.AddNode("T" & CStr(.Id), .Name, "", "", True, False, False, False, Nothing)
                    For j = 0 To pTab.Fields.Count - 1
                        pField = pTab.Fields(j)
                        tv.AddNode("F" & CStr(pField.Id), pField.Name, "T" & CStr(pField.RttId), "", "", False, False, False, Nothing)
                    Next
                End If
            End With
        Next

        txtDesc.Text = m_sDesc
    End Sub

    Private Sub Tv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tv.DoubleClick
        Dim Start As Integer
        Dim str As String
        Dim Node As String

        Select Case tv.CurrentNode.Name
            Case "S0"
                Exit Sub
            Case Else
                If Strings.Left(tv.CurrentNode.Name, 1) = "T" Then Exit Sub
        End Select

        ' Leaves are quoted with their parent's text: a field F under table T gives <T.F>.
        Node = "<" & tv.CurrentNode.Parent.Text & "." & tv.CurrentNode.Text & ">"

        If txtDesc.SelectionLength = 0 Then
            Start = txtDesc.SelectionStart
            str = txtDesc.Text

            ' Example: with text abc, the caret at 1 and node <T.F>, the last branch gives a<T.F>
            ' bc with the caret at 1+5=6, just after the token.
            If str = "" Then
                '内容为空
                txtDesc.Text = Trim(Node)
                txtDesc.SelectionStart = Len(Trim(Node))
            ElseIf Start = 0 Then
                '从头部添加
                txtDesc.Text = Trim(Node) & " " & str

            ElseIf Start = Len(str) Then
                '在尾部添加
                txtDesc.Text = str & " " & Trim(Node)
                txtDesc.SelectionStart = Len(txtDesc.Text)
            Else
                '从鼠标所在位置添加
                txtDesc.Text = Mid(str, 1, Start) & Trim(Node) & " " & Mid(str, Start + 1)
                txtDesc.SelectionStart = Start + Len(Trim(Node))
            End If
        Else
            '光标后有选中文本
            txtDesc.SelectedText = Trim(Node)
        End If
    End Sub
End Class
End Namespace
