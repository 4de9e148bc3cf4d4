' Shows a tree of standard classes of one type and lets the user check one, returning its id and
' comma-joined path name to the caller. ShowAndReturn stores the inputs in fields and then calls
' the base ShowAndReturn, and the Load handler fills the tree through Init. The OK handler writes
' the chosen class into the fields, and ShowAndReturn copies it to the ByRef arguments only when
' the result is OK. The Add button can insert a new class under the checked node, and addNew tells
' the caller whether any class was added.
Imports MetroFramework


Namespace FenvaVex

'窗口，选择标准类别

Partial Public Class frmDgn_SelectStdClass
    Private m_iStdType As CESEnum_StdType
    ''' <summary>
    ''' Comma-separated path; classes whose FullName contains it as whole segments are left out of
    ''' the tree.
    ''' </summary>
    Private m_sHideClass As String
    Private m_iClassId As Integer
    Private m_sClassName As String
    ''' <summary>
    ''' Starts from the caller's addNew, is set True by a successful add, and is always copied back
    ''' to addNew.
    ''' </summary>
    Private m_bAdd As Boolean


    Public Overloads Function ShowAndReturn(ByVal stdType As CESEnum_StdType, ByRef superId As Integer, ByRef superName As String, Optional ByVal hideClass As String = "", Optional ByVal newAllowed As Boolean = False, Optional ByRef addNew As Boolean = False) As System.Windows.Forms.DialogResult
        m_iStdType = stdType
        m_iClassId = superId
        m_sHideClass = hideClass
        Me.btnAdd.Visible = newAllowed
        m_bAdd = addNew

        MyBase.ShowAndReturn()

        ShowAndReturn = Me.DialogResult
        If ShowAndReturn.Equals(Windows.Forms.DialogResult.OK) Then
            superName = m_sClassName
            superId = m_iClassId
        End If
        addNew = m_bAdd
    End Function

    Private Sub frmDgn_SelectStdClass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Init()
    End Sub
    Private Sub Init()
        Dim itmStd As ESStdClassItem
        Dim iItm As Integer
        Dim bAdd As Boolean
        Dim lstStdClass As New ESStdClass

        lstStdClass = SimpleQry.GetAllStdClass(m_iStdType)

        For iItm = 0 To lstStdClass.Count - 1
            bAdd = True
            itmStd = lstStdClass.Item(iItm)

            If Len(m_sHideClass) > 0 Then
                ' Wrapping both sides in commas matches whole segments only: FullName "A,B,C" with
                ' hide "B" gives ",A,B,C," containing ",B,", so it is hidden, while hide "Bx" is
                ' not.
                If InStr("," & itmStd.FullName & ",", "," & m_sHideClass & ",") >= 1 Then
                    bAdd = False
                End If
            End If

            If bAdd Then
                If itmStd.SuperId = 0 Then
                    ' Node keys are "S" plus the id, and a SuperId of 0 makes a root node.
                    trv.AddNode("S" & itmStd.Id, itmStd.Name, "", "", "", False, True, False)
                Else
                    trv.AddNode("S" & itmStd.Id, itmStd.Name, "S" & itmStd.SuperId, "", "", False, True, False)
                End If
            End If
            itmStd = Nothing
        Next

        ' Pre-checks the class passed in as superId.
        If m_iClassId <> 0 Then
            trv.GetNode("S" & m_iClassId).Checked = True
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim n As Windows.Forms.TreeNode
            n = trv.CheckedNode
            ' With nothing checked, OK still succeeds with id 0 and an empty name.
            If n Is Nothing Then
                m_iClassId = 0
                m_sClassName = ""
            Else
                ' Strips the "S" prefix, so "S12" gives 12.
                m_iClassId = CInt(Mid(n.Name, 2))
                m_sClassName = n.Text
                ' Prepends each ancestor's text, so child "B" under root "A" gives "A,B".
                While Not n.Parent Is Nothing
                    n = n.Parent
                    m_sClassName = n.Text + "," + m_sClassName
                End While
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            EchoMsg(ex.Message)
            ' Abort keeps ShowAndReturn from overwriting superId and superName.
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim Id As Integer
        Try
            Dim SuperId As Integer
            Dim SuperName As String = ""
            Dim n As Windows.Forms.TreeNode
            n = trv.CheckedNode
            If n Is Nothing Then
                SuperId = 0
            Else
                ' The new class is placed under the checked node, or at the root if none is
                ' checked.
                SuperId = CInt(Mid(trv.CheckedNode.Name, 2))
            End If

            Dim mType As CESEnum_StdType
            mType = m_iStdType
            ' If EditStdClass returns True, Id and SuperName become the new node's key and text.
            If CMControl.EditStdClass(Id, SuperId, mType, SuperName) Then
                If SuperId = 0 Then
                    trv.AddNode("S" & Id, SuperName, "", "", "", False, True, False)
                Else
                    trv.AddNode("S" & Id, SuperName, "S" & SuperId, "", "", False, True, False)
                End If
                m_bAdd = True
            End If

        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' No OK result is set, so superId and superName stay unchanged.
        Me.Close()
    End Sub
End Class
End Namespace
