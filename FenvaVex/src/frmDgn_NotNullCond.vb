' Edits a field's not-null condition expression and its distinct flag in a modal dialog, and
' persists the change through a field repository before reporting OK. ShowAndReturn must set the
' field and id before the dialog opens, because Load reads the field to fill the controls and
' connects the repository. The expression button opens an expression builder scoped by the stored
' id, and OK saves or removes the condition.
Option Strict Off
Option Explicit On
Namespace FenvaVex
Friend Class frmDgn_NotNullCond
    Inherits BaseDialogForm
    Private m_oFld As ESRtField
    Private m_sRtId As String

    Private m_oFldRepo As ESRtFieldRepo

    Public Function ShowAndReturn(ByRef fld As ESRtField, ByVal rtId As String) As System.Windows.Forms.DialogResult
        m_oFld = fld
        m_sRtId = rtId
        ' ShowDialog blocks until a button sets DialogResult, and the caller's fld is reassigned
        ' only on OK.
        ShowAndReturn = Me.ShowDialog()

        If ShowAndReturn = System.Windows.Forms.DialogResult.OK Then
            fld = m_oFld
        End If
    End Function
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        ' The old values are kept because the edits go straight onto the field object and must be
        ' restored if persisting fails.
        Dim sOldCond As String = m_oFld.NotNullCond.Cond
        Dim bOldDistinct As Boolean = m_oFld.NotNullCond.Distinct
        Try
            m_oFld.NotNullCond.Cond = txtExp.Text
            m_oFld.NotNullCond.Distinct = ChkDistinctFromSelf.Checked
            ' A non-empty condition is saved; an empty text box removes the stored condition
            ' instead.
            If m_oFld.NotNullCond.Cond <> "" Then
                If m_oFldRepo.SaveNotNullCond(m_oFld) = False Then
                    ' A repository failure becomes an exception with the repository's error number
                    ' and text, so the catch block rolls back the field and reports it.
                    Err.Raise(m_oFldRepo.ErrNumber, , m_oFldRepo.ErrDescription)
                End If
            Else
                If m_oFldRepo.RemoveNotNullCond(m_oFld) = False Then
                    Err.Raise(m_oFldRepo.ErrNumber, , m_oFldRepo.ErrDescription)
                End If
            End If
            Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Me.Close()
        Catch ex As Exception
            m_oFld.NotNullCond.Cond = sOldCond
            m_oFld.NotNullCond.Distinct = bOldDistinct
            ' The dialog stays open after an error, so the user can correct the input and try
            ' again.
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub frmDgn_NotNullCond_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        m_oFldRepo = New ESRtFieldRepo
        m_oFldRepo.Connect(g_newConnState, "", "")

        txtExp.Text = m_oFld.NotNullCond.Cond
        ChkDistinctFromSelf.Checked = m_oFld.NotNullCond.Distinct
    End Sub

    Private Sub btnExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExp.Click
        Dim dlg As New frmDgn_Exp
        Dim sCond As String = txtExp.Text
        ' The builder works on a copy of the text, and the text box changes only when the builder
        ' returns OK.
        If dlg.ShowAndReturn(sCond, False, Enum_ExpDataType.etString, Enum_esExpUseFor.exForSql, Enum_ExpDataType.etString, "", m_sRtId, ResourceControl.LoadResString("2700"), False, 0, "", "", "", "", False) = Windows.Forms.DialogResult.OK Then
            txtExp.Text = sCond
        End If
    End Sub
End Class
End Namespace
