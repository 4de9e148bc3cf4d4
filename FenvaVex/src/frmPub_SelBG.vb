' A modal dialog that lets the user choose a background as either a solid color or an image file,
' returned as one string. ShowAndReturn blocks on ShowDialog; the OK handler fills m_sBG before
' closing, and ShowAndReturn then copies it into the caller's variable. Cancel leaves m_sBG as it
' was, so the caller gets an empty string on first use. Switching radio buttons clears both inputs
' and enables only the controls for the chosen mode.
Namespace FenvaVex
Public Class frmPub_SelBG

    Dim m_sBG As String = ""

    '------------------------------------------------------------------------------------------------------------
    Public Overloads Function ShowAndReturn(ByRef bg As String) As DialogResult
        ' Returns only after a button handler calls Close, so m_sBG is read after OK has set it.
        Call Me.ShowDialog()

        bg = m_sBG

        Return Me.DialogResult
    End Function

    '----------------------------------------------------------------------------------------------
    Private Sub frmPub_SelBG_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

    End Sub

    '-------------------------------------------------------------
    Private Sub btnSelPic_Click(sender As System.Object, e As System.EventArgs) Handles btnSelPic.Click
        Dim dlgOpen As New OpenFileDialog
        With dlgOpen
            .Filter = ResourceControl.LoadResString("R45548", "所有图片文件") & _
                "|*.bmp;*.bmz;*.cdr;*.cgm;*.dib;*.emf;*.emz;*.eps;*.fpx;*.gfa;" & _
                "*.gif;*.ico;*.jpeg;*.jpe;*.jpg;*.jfif;*.mix;*.pcd;*.pct;*.pcx;*.pcz;" & _
                "*.pict;*.png;*.rle;*.tif;*.tiff;*.wmf;*.wpg;*.wmz|" & _
                "*.bmp,*.dib|" & _
                "*.bmp;*.dib|" & _
                "JPEG(*.jpg,*.jpeg,*.jpe,*.jfif)|*.jpg;*.jpeg;*.jpe;*.jfif|" & _
                "GIF(*.gif)|*.gif|" & _
                "TIFF(*.tif,*.tiff)| *.tif;*.tiff|" & _
                "PNG(*.png)| *.png|" & _
                "ICO(*.ico)|*.ico"
            ' Cleared first so a cancelled file dialog leaves FileName empty and txtPic untouched.
            .FileName = ""
            .ShowDialog()
            If .FileName <> "" Then
                txtPic.Text = .FileName
            Else
            End If

        End With
    End Sub

    Private Sub cboTxtColor_Click(sender As System.Object, e As System.EventArgs) Handles cboTxtColor.Click
        Dim dlgc As New ColorDialog
        With dlgc
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.cboTxtColor.BackColor = .Color
            Else
            End If
        End With
        rdoBGColor.Focus()
    End Sub

    ''' <summary>
    ''' Both radios share this handler, so it runs for the one losing its check as well as the one
    ''' gaining it.
    ''' </summary>
    Private Sub rdo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoBGImg.CheckedChanged, rdoBGColor.CheckedChanged
        txtPic.Text = ""
        Me.cboTxtColor.BackColor = Color.White
        Me.txtPic.Enabled = Me.rdoBGImg.Checked
        Me.btnSelPic.Enabled = Me.rdoBGImg.Checked
        Me.cboTxtColor.Enabled = Not Me.rdoBGImg.Checked
    End Sub

    '------------------------------------------------------
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '------------------------------------------------------
    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        ' If neither radio is checked, m_sBG keeps its previous value but OK is still returned.
        If Me.rdoBGColor.Checked Then
            ' The color's ARGB integer as text; for example, Color.White gives "-1".
            m_sBG = Me.cboTxtColor.BackColor.ToArgb.ToString
        ElseIf Me.rdoBGImg.Checked Then
            m_sBG = Me.txtPic.Text
        Else
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
