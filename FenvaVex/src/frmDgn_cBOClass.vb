' Edits a cBOClass's name and parent class in a modal dialog and saves it through an
' IcBOClassRepo. ShowAndReturn must set the class and repository before the form loads, because
' Load and every handler read them. Edits go straight onto the caller's object. On OK the
' repository save has already succeeded; on any other result the original name and SuperId are
' written back.
Namespace FenvaVex
Public Class frmDgn_cBOClass
    Inherits BaseDialogForm

    Public Function ShowAndReturn(ByRef boClass As cBOClass, ByVal boRepo As IcBOClassRepo) As DialogResult
        ' Snapshot only the two fields this form can change, so a cancelled or failed edit can be
        ' undone on the same object.
        Dim sOldName As String = boClass.ClassName
        Dim iOldSuperId As Integer = boClass.SuperId
        Me.m_oBOClassTemp = boClass
        Me.m_oBOClassRepo = boRepo
        Me.ShowDialog()
        If Me.DialogResult <> Windows.Forms.DialogResult.OK Then
            Me.m_oBOClassTemp.ClassName = sOldName
            Me.m_oBOClassTemp.SuperId = iOldSuperId
        End If
        boClass = Me.m_oBOClassTemp
        Return Me.DialogResult
    End Function

    Private m_oBOClassRepo As IcBOClassRepo
    Private m_oBOClassTemp As cBOClass


#Region "事件处理"

    Private Sub frmDgn_cBOClass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.txtName.Text = Me.m_oBOClassTemp.ClassName

        ' A SuperId the repository cannot resolve falls back to the stored full name.
        Dim oSuperClass As cBOClass = Me.m_oBOClassRepo.GetOne(Me.m_oBOClassTemp.SuperId)
        If oSuperClass IsNot Nothing Then
            Me.txtSuper.Text = oSuperClass.ClassName
        Else '说明是共享分类
            Me.txtSuper.Text = Me.m_oBOClassTemp.SuperFullName
        End If
    End Sub

    Private Sub btnBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowser.Click
        Dim oSuperBOClass As cBOClass = Me.m_oBOClassRepo.GetOne(Me.m_oBOClassTemp.SuperId)
        Dim oDlg As New frmDgn_SelectcBOClass
        If oDlg.ShowAndReturn(oSuperBOClass, Me.m_oBOClassRepo, Me.m_oBOClassTemp, Me.m_oBOClassTemp.ClassType, False) = Windows.Forms.DialogResult.OK Then
            If oSuperBOClass Is Nothing Then    '表示选择的上级分类是本身，则不操作
                Return
            End If
            ' SuperId changes on the caller's object right away, and ShowAndReturn restores it if
            ' the dialog is not confirmed.
            Me.m_oBOClassTemp.SuperId = oSuperBOClass.ClassId
            Me.txtSuper.Text = oSuperBOClass.ClassName
        End If
    End Sub


    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If Not Me.Valid() Then
            Return
        End If

        Me.m_oBOClassTemp.ClassName = Me.txtName.Text.Trim

        ' On a failed save the repository's error is shown and the dialog stays open, so the user
        ' can correct the entry and retry.
        If Me.m_oBOClassRepo.Save(Me.m_oBOClassTemp) = False Then
            ErrorControl.EchoError(Me.m_oBOClassRepo.ErrNumber, Me.m_oBOClassRepo.ErrDescription, Me.Text, True, 0)
            Return
        End If

        Me.Close()
        ' Assigned after Close so that OK is the value ShowAndReturn reads.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

#Region "私有方法"

    Private Function Valid() As Boolean
        ' A name of only spaces counts as empty, matching the trimmed value saved in btnOk_Click.
        If String.IsNullOrEmpty(Me.txtName.Text.Trim) Then
            ErrorControl.EchoError(-1, "分类名称不能为空", Me.Text, True, 0)
            Return False
        End If

        Return True
    End Function
#End Region
End Class
End Namespace
