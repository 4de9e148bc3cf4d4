' A modal dialog that shows role classes from SimpleQry.GetRoleClasses as a tree and returns the
' one the user checks. ShowAndReturn stores the preselected id and the hidden-class filter, then
' shows the dialog, whose Load runs Init to build the tree. OK writes the checked node's id and
' its comma-joined ancestor path into the fields that ShowAndReturn copies back to the caller. Add
' creates a class through frmAdm_RoleClass, appends its node and raises the flag returned as
' addNew.
Namespace FenvaVex
Public Class frmAdm_SelectRoleClass
    Inherits BaseDialogForm

    Private m_iClassId As Integer         ' 已选中的分类编号
    Private m_sClassName As String      ' 已选中的分类名称
    Private m_sHidClass As String       ' 需要隐藏的分类
    Private m_bAddNew As Boolean


    ''' <summary>
    ''' classId changes only when OK ran, so on Cancel the caller gets its own value back; the
    ''' result is True only for DialogResult.OK.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef classId As Integer, ByRef className As String, Optional ByVal hidClass As String = "", Optional ByVal newAllowed As Boolean = False, Optional ByRef addNew As Boolean = False) As Boolean

        m_iClassId = classId
        m_sHidClass = hidClass
        Me.btnAdd.Visible = newAllowed
        Me.ShowDialog()
        classId = m_iClassId
        className = m_sClassName
        Dim rlt As Boolean = (Me.DialogResult = Windows.Forms.DialogResult.OK)
        addNew = Me.m_bAddNew

        Return rlt
    End Function


    Private Sub frmAdm_SelectRoleClass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Init()
    End Sub

    Private Sub Init()
        Try
            Dim cls As New ESRoleClasses
            cls = SimpleQry.GetRoleClasses
            Dim bIncluded As Boolean
            Dim i As Integer
            For i = 0 To cls.Count - 1
                bIncluded = True
                With cls.Item(i)
                    If Len(m_sHidClass) > 0 Then
                        ' Both strings are wrapped in commas so only whole names match. With
                        ' FullName "Sales,East" and hidClass "East", ",Sales,East," contains
                        ' ",East,", so the class is hidden, while "Eastern" would not match.
                        If InStr("," & .FullName & ",", "," & m_sHidClass & ",") >= 1 Then
                            bIncluded = False
                        End If
                    End If

                    If bIncluded Then
                        ' A SuperId of 0 marks a root class and is passed as an empty parent key.
                        tv.AddNode(.Id, .Name, (IIf(.SuperId = 0, "", .SuperId)), "", "", True, False, False)
                    End If

                End With
            Next

            ' This must run after the loop so that the node for the preselected id already exists.
            If m_iClassId <> 0 Then
                tv.GetNode(m_iClassId).Checked = True
            End If
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim nodeT As TreeNode
            nodeT = tv.CheckedNode
            If nodeT Is Nothing Then
                m_iClassId = 0
                m_sClassName = ""
            Else
                ' Node Name holds the class id given to AddNode.
                m_iClassId = nodeT.Name
                m_sClassName = nodeT.Text
                ' Each ancestor's text is prepended: checked "C" under "B" under root "A" gives
                ' "A,B,C".
                While Not nodeT.Parent Is Nothing
                    m_sClassName = nodeT.Parent.Text & "," & m_sClassName
                    nodeT = nodeT.Parent
                End While
            End If

            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            ErrorControl.EchoMsg(ex.Message)
            Me.DialogResult = DialogResult.Abort
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            Dim id As Integer
            Dim sClassName As String = ""

            ' The new class goes under the highlighted node, not the checked one, and at root when
            ' nothing is highlighted.
            Dim nodeT As TreeNode = tv.SelectedNode
            Dim superId As Integer
            If nodeT Is Nothing Then
                superId = 0
            Else
                superId = nodeT.Name
            End If

            Using frmRoleInput As New frmAdm_RoleClass
            If frmRoleInput.ShowAndReturn(superId, id, sClassName) Then
                If superId = 0 Then
                    tv.AddNode(id, sClassName, "", "", "", False, True, False)
                Else
                    tv.AddNode(id, sClassName, superId, "", "", False, True, False)
                End If

                ' This stays True even if the user later cancels, so the caller learns that
                ' classes were created.
                m_bAddNew = True
            End If
            End Using
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class
End Namespace
