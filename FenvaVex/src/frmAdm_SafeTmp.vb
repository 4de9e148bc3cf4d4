' Collects a new password entered twice, checks that it is non-empty and matches its confirmation,
' then saves it through an ESTmpSafeRepo connected on g_newConnState, with Option1's checked state
' passed alongside. Errors from connecting or saving are reported through EchoError, and the
' dialog then stays open.
Option Strict Off
Option Explicit On

Imports ES.ESPub
Imports ES.ESCORE
Imports ES.CLDBCommon
Imports System.Windows.Forms
Namespace FenvaVex
Friend Class frmAdm_SafeTmp
    Inherits BaseDialogForm
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim objTmpSafeRepo As New ESTmpSafeRepo

        On Error GoTo ErrHandle
        ' The connection is opened before validation runs, so it happens even when the entry is
        ' then rejected.
        objTmpSafeRepo.Connect(g_newConnState, "", "")

        If Not Valid() Then
            Exit Sub
        End If

        ' Save signals failure by returning False, so its ErrNumber and ErrDescription are
        ' re-raised to reach ErrHandle.
        If Not objTmpSafeRepo.Save(Me.txtNew.Text, Me.Option1.Checked) Then
            Err.Raise(objTmpSafeRepo.ErrNumber, , objTmpSafeRepo.ErrDescription)
        End If


        MsgBox(ResourceControl.LoadResString("R32309", "新口令保存成功 "), MsgBoxStyle.Information, ResourceControl.LoadResString("R14"))

        Me.Close()

ErrExit:
        objTmpSafeRepo = Nothing
        Exit Sub
ErrHandle:
        ' The form caption is prepared to the error source to identify this dialog.
        EchoError(Err.Number, Err.Description, Me.Text & Err.Source, True, 0)
        Resume ErrExit
    End Sub
    ''' <summary>
    ''' Returns True only when txtNew is non-empty and equals txtNew2; for example, "abc" against
    ''' "abd" shows the mismatch message, refocuses txtNew and returns the default False.
    ''' </summary>
    Private Function Valid() As Boolean
        On Error GoTo ErrHandle
        '-----------------------------------------------------------------------------------------------
        If Me.txtNew.Text = "" Then
            MsgBox(ResourceControl.LoadResString("R32311", "口令不能为空"), MsgBoxStyle.Information, ResourceControl.LoadResString("R14"))
            Me.txtNew.Focus()
            Exit Function
        End If

        If Me.txtNew.Text <> Me.txtNew2.Text Then
            MsgBox(ResourceControl.LoadResString("R32312", "两次新口令输入不一致"), MsgBoxStyle.Information, ResourceControl.LoadResString("R14"))
            Me.txtNew.Focus()
            Exit Function
        End If

        Valid = True
ErrExit:
        Exit Function
ErrHandle:
        Valid = False
        EchoError(Err.Number, Err.Description, "", True, 0)
        Resume ErrExit
    End Function
    Private Sub frmAdm_SafeTmp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
End Namespace
