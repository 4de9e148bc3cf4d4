' Collects a new query's name and number in a modal dialog. ShowAndReturn opens the dialog and
' hands the values back only when it closed with OK. The OK handler strips special characters,
' requires both values, enforces length limits and asks the repository whether the pair is unique.
' Only then does it store the values and set the OK result; errors raised along the way are shown
' by one handler.
Option Strict Off
Option Explicit On

Imports ESLib
Imports ESCMDef

Namespace FenvaVex
Partial Class frmDgn_QryNewName
    Inherits BaseDialogForm

    Private m_sName As String
    Private m_sNo As String

    Public Overloads Function ShowAndReturn(ByRef qryName As String, ByRef qryNo As String) As DialogResult

        ' On Cancel or any other result, the ByRef arguments keep whatever the caller passed in.
        Dim re As DialogResult = Me.ShowDialog()
        If re = DialogResult.OK Then
            qryName = Me.m_sName
            qryNo = Me.m_sNo
        End If

        Return re
    End Function

    Private Sub CmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdcancel.Click
        ' Closing a modal form without setting DialogResult yields Cancel, so ShowAndReturn
        ' returns no values.
        Me.Close()
    End Sub

    Private Sub CmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        '定义仓库
        Dim oRepo As New ESQryRepo

        On Error GoTo LErrorHandler

        ' The cleaned text is written back to the boxes, so both the checks and the stored values
        ' use it.
        txtName.Text = PubFunc.ClearSpecChar(txtName.Text)
        txtNo.Text = PubFunc.ClearSpecChar(txtNo.Text)
        ''连接到仓库
        oRepo.Connect(g_newConnState, "", "")

        '检查输入
        If txtName.Text = "" Then
            ' RaiseError and Err.Raise jump to LErrorHandler, which shows the message and resumes
            ' at LExit, leaving the dialog open for correction.
            ErrorControl.RaiseError(CInt(enumQryErrNumber.Obj_NameCanNotEmpty), "")
        End If

        ' Typing is capped at 50 characters, but pasted text skips KeyPress, so the length is
        ' checked again here.
        If PubFunc.ClearSpecChar(txtName.Text).Length > 50 Then
            ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R53959", "查询名称长度不能大于 @"), 50))
            Exit Sub
        End If

        If txtNo.Text = "" Then
            ErrorControl.RaiseError(CInt(enumQryErrNumber.Obj_NoCanNotEmpty), "")
        End If

        ' A number longer than 19 characters is rejected, matching the typing cap in
        ' TxtNo_KeyPress.
        If PubFunc.ClearSpecChar(txtNo.Text).Length > 19 Then
            ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R53960", "查询编号长度不能大于 @"), 20))
            Exit Sub
        End If
        Dim sRe As String = ""

        ' CheckUnique fills sRe with the text that is raised as the error when the check fails.
        If Not oRepo.CheckUnique(txtName.Text, txtNo.Text, sRe) Then
            Err.Raise(-1, , sRe)
        End If

        Me.m_sName = txtName.Text
        Me.m_sNo = txtNo.Text
        ' Setting DialogResult before Close is what makes ShowAndReturn copy the values out.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
LExit:
        oRepo = Nothing
        Return
LErrorHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume LExit
    End Sub

    Private Sub TxtNo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNo.KeyPress
        ' Once the trimmed text reaches 19 characters, every key except Backspace is dropped, so
        ' deleting stays possible.
        If Trim(txtNo.Text).Length >= 19 And Not e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TxtName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' The same cap applies to the name, at 50 characters.
        If Trim(txtName.Text).Length >= 50 And Not e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        End If
    End Sub
End Class
End Namespace
