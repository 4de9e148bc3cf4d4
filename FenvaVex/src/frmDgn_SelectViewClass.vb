' Modal picker that lets the user check one view class in a tree and returns its id and its path
' name joined with commas. ShowAndReturn stores the incoming id and the hidden-class filter in
' fields, then shows the form. The Load handler fills the tree from SimpleQry.GetAllViewClass,
' skips filtered classes and checks the preselected one. The OK and Add buttons write results into
' the same fields, which ShowAndReturn reads only after ShowDialog returns.
Namespace FenvaVex
Public Class frmDgn_SelectViewClass
    Private m_iClassId As Integer
    Private m_sClassName As String
    Private m_sHidClass As String
    Private m_bAddNew As Boolean

    ''' <summary>
    ''' Returns True only when the dialog closed with OK. The ByRef outputs take whatever the fields
    ''' hold at close, so on Cancel classId keeps its incoming value.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef classId As Integer, ByRef className As String, Optional ByVal hidClass As String = "", Optional ByVal newAllowed As Boolean = False, Optional ByRef addNew As Boolean = False) As Boolean
        m_iClassId = classId
        m_sHidClass = hidClass
        btnAdd.Visible = newAllowed
        Me.ShowDialog()
        classId = m_iClassId
        className = m_sClassName
        ShowAndReturn = Me.DialogResult = Windows.Forms.DialogResult.OK
        addNew = m_bAddNew
    End Function

    Private Sub frmDgn_SelectViewClass_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Init()
    End Sub

    Private Sub Init()
        Dim bShow As Boolean
        Dim I As Integer
        Try
            Dim oList As New ESViewClass

            oList = SimpleQry.GetAllViewClass()
            For I = 0 To oList.Count - 1 Step 1
                bShow = True
                With oList.Item(I)
                    ' The whole hidden string must match a run of whole segments in FullName. With
                    ' FullName "A,B,C", a hidClass of "B" or "B,C" hides the node, but "A,C" does
                    ' not.
                    If Len(m_sHidClass) > 0 Then
                        'hidClass是以英文逗号分割的字符串
                        If InStr("," & .FullName & ",", "," & m_sHidClass & ",") >= 1 Then bShow = False
                    End If
                    ' A SuperId of 0 marks a top-level class, so an empty parent is passed instead
                    ' of 0.
                    If bShow Then tv.AddNode(.Id, .Name, IIf(.SuperId = 0, "", .SuperId), "", "", True, False, False)
                End With

            Next
            If m_iClassId <> 0 Then tv.GetNode(m_iClassId).Checked = True
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Try
            Dim objNode As Windows.Forms.TreeNode
            objNode = tv.CheckedNode
            ' With nothing checked, the dialog still closes with OK and returns id 0 and an empty
            ' name.
            If objNode Is Nothing Then
                m_iClassId = 0
                m_sClassName = ""
            Else
                m_iClassId = CInt(objNode.Name)
                m_sClassName = objNode.Text
                ' Each ancestor's text is added in front of the name on the way up to the root, so
                ' checking C under B under A yields "A,B,C".
                While Not objNode.Parent Is Nothing
                    m_sClassName = objNode.Parent.Text & "," & m_sClassName
                    objNode = objNode.Parent
                End While

            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            EchoMsg(ex.Message)
            ' Abort makes ShowAndReturn return False.
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub

    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click
        Dim newid As Integer
        Try
            Dim slevel As String = ""
            Dim objNode As Windows.Forms.TreeNode = Me.tv.CheckedNode
            Dim id As Integer

            If objNode Is Nothing Then
                id = 0
            Else
                id = CInt(Me.tv.CheckedNode.Name)
            End If

            Dim dlg As New frmDgn_ViewClass
            ' On success the new class is added under the checked node, or at the top level when
            ' none is checked. m_bAddNew is then passed back through addNew.
            If dlg.ShowAndReturn(id, newid, slevel) Then
                '增加完之后有几种情况：选中第一级节点
                If id = 0 Then
                    tv.AddNode(newid, slevel, "", "", "", False, True, False)
                Else
                    tv.AddNode(newid, slevel, id, "", "", False, True, False)
                End If

                m_bAddNew = True
            End If
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' Cancel makes ShowAndReturn return False.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
End Namespace
