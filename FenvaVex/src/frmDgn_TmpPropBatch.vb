' A dialog that applies the same option changes to several templates at once. The selection dialog
' fills m_sSelTmpIds with template ids and txtTmps with their names. Each option has a checkbox
' that enables its Yes/No radio pair, and only checked options are written. On OK, Valid checks
' that something is selected; then each chosen template is loaded in full, its checked options are
' set, and UpdateProp saves it. The first failed update stops the loop and leaves the dialog open.
Namespace FenvaVex
Public Class frmDgn_TmpPropBatch
    ''' <summary>
    ''' Ids of the templates confirmed in cmdSelTmp_Click and read by btnOK_Click; it stays Nothing
    ''' until a selection is confirmed.
    ''' </summary>
    Private m_sSelTmpIds As String
    Private Sub frmDgn_TmpPropBatch_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' The result is OK only when btnOK_Click finishes every update; any exception is shown and the
    ''' function's default value is returned.
    ''' </summary>
    Public Overloads Function ShowAndReturn() As DialogResult
        Try
            MyBase.ShowAndReturn()

            ShowAndReturn = Me.DialogResult
            If ShowAndReturn.Equals(Windows.Forms.DialogResult.OK) Then
            End If

        Catch ex As Exception
            ErrorControl.EchoMsg(ex.Message)
        End Try

    End Function

    Private Sub cmdSelTmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelTmp.Click
        Dim frmTmpSelect As frmDgn_TmpSelect
        Dim cTmps As cTmps
        cTmps = SimpleQry.GetTmps(g_newConnState.loginInfo.userId, True, False, False, False, False, False)
        frmTmpSelect = New frmDgn_TmpSelect
        ' The current ids and names are passed in so the selection dialog starts from the previous
        ' pick; they are copied back only on OK, so cancelling keeps the earlier selection.
        Dim sTmpIds As String = m_sSelTmpIds
        Dim sTmpNames As String = Me.txtTmps.Text
        If frmTmpSelect.ShowAndReturn(cTmps, "", sTmpIds, sTmpNames, True) = Windows.Forms.DialogResult.OK Then
            Me.txtTmps.Text = sTmpNames
            m_sSelTmpIds = sTmpIds
        End If
    End Sub
    Private Sub chkWebFillable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWebFillable.CheckedChanged
        ' The checkbox decides whether this option is changed at all, and the radio pair gives the
        ' new value; the radios stay disabled while the option is left alone.
        Me.rdoWebFillableYes.Enabled = Me.chkWebFillable.Checked
        Me.rdoWebFillableNo.Enabled = Me.chkWebFillable.Checked
    End Sub

    Private Sub chkCanDownload_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCanDownload.CheckedChanged
        Me.rdoCanDownloadYes.Enabled = Me.chkCanDownload.Checked
        Me.rdoCanDownloadNo.Enabled = Me.chkCanDownload.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Valid checks only the names text box, which is filled together with m_sSelTmpIds.
            If Not Me.Valid() Then
                Exit Sub
            End If
            CesControl.ShowWaiting(ResourceControl.LoadResString("50293", "正在执行, 请稍后..."), 0, True, 3000)
            Dim bOK As Boolean
            Dim cRepo As New cTmpRepo
            cRepo.Connect(g_newConnState, "", "")
            Dim cTmps As cTmps
            ' Templates are fetched by the ids picked (m_sSelTmpIds), not by the names shown.
            cTmps = cRepo.GetAll("", 0, m_sSelTmpIds, False)
            Dim bUpdateMbEnable As Boolean
            For Each cTmp As cTmp In cTmps
                ' The list holds no options (Prop), so each template is read whole: saving its
                ' options writes them all.
                cTmp = cRepo.GetOne(cTmp.RtId, CESEnum_KeyName.esByRt, False)
                ' bOK records whether any option is checked; if none is, no template is saved, yet
                ' the dialog still closes with OK.
                bOK = False
                If Me.chkWebFillable.Checked Then
                    bOK = True
                    cTmp.Prop.WebFillable = Me.rdoWebFillableYes.Checked
                End If
                If Me.chkCanDownload.Checked Then
                    bOK = True
                    cTmp.Prop.CanDownload = Me.rdoCanDownloadYes.Checked
                End If
                If Me.chkWebFormCenter.Checked Then
                    bOK = True
                    cTmp.Prop.WebFormCenter = Me.rdoWebFormCenterYes.Checked
                End If
                ' This is reset for each template, so UpdateProp is told to write MbEnable only
                ' when its checkbox is checked.
                bUpdateMbEnable = False
                If Me.chkMbEnable.Checked Then
                    bUpdateMbEnable = True
                    bOK = True
                    cTmp.MbEnable = Me.rdoMbEnableYes.Checked
                End If
                If bOK Then
                    ' On failure, templates saved earlier in the loop keep their changes, and the
                    ' dialog stays open without a result.
                    If Not cRepo.UpdateProp(cTmp, False, False, True, bUpdateMbEnable) Then
                        ErrorControl.EchoError(cRepo.ErrNumber, cRepo.ErrDescription, "", True, 0)
                        Exit Sub
                    End If
                End If
            Next
            CesControl.EndWaiting()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            CesControl.EndWaiting()
            ErrorControl.EchoMsg(ex.Message)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The result stays False, its default, when no template is selected or an exception occurs, so
    ''' the caller aborts.
    ''' </summary>
    Private Function Valid() As Boolean
        Try

            If String.IsNullOrEmpty(Me.txtTmps.Text) Then
                ErrorControl.EchoError(-1, ResourceControl.LoadResString("R24730", "请选择模板"), "", True, 0)
                Exit Function
            End If
            Valid = True
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try

    End Function

    Private Sub chkWebFormCenter_CheckedChanged(sender As Object, e As EventArgs) Handles chkWebFormCenter.CheckedChanged
        Me.rdoWebFormCenterYes.Enabled = Me.chkWebFormCenter.Checked
        Me.rdoWebFormCenterNo.Enabled = Me.chkWebFormCenter.Checked
    End Sub

    Private Sub chkMbEnable_CheckedChanged(sender As Object, e As EventArgs) Handles chkMbEnable.CheckedChanged
        Me.rdoMbEnableYes.Enabled = Me.chkMbEnable.Checked
        Me.rdoMbEnableNo.Enabled = Me.chkMbEnable.Checked
    End Sub
End Class
End Namespace
