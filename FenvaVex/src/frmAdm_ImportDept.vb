Namespace FenvaVex
''' <summary>
''' Imports departments from a workbook laid out as the export writes it: a header row, then
''' number, name and the number of the department above ("" the organisation).
''' </summary>
Friend Class frmAdm_ImportDept
    Inherits frmAdm_SMForm

    Private WithEvents btnFile As Button = AddField("文件", New Button With {.Text = "..."})
    Private ReadOnly txtLog As TextBox = AddField("", New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}, 120)
    Private m_sFile As String = ""

    Public Overloads Function ShowAndReturn(ByVal file As String) As DialogResult
        Me.Text = "导入部门"
        m_sFile = file
        Return Me.ShowDialog()
    End Function

    Private Sub btnFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFile.Click
        m_sFile = ModFolder.SelectFileDlg("xlsx", True, "")
        btnFile.Text = If(m_sFile = "", "...", m_sFile)
    End Sub

    ''' <summary>Saves each row; a row whose department above is unknown or whose number clashes is reported and skipped.</summary>
    Protected Overrides Function Save() As Boolean
        If m_sFile = "" Then Return False
        Try
            Dim rows(,) As Object = CesControl.ReadXlsData(m_sFile, 1, 1, True)
            Dim repo As New ESDeptRepo
            repo.Connect(g_newConnState, "", "")
            txtLog.Text = ""
            Dim n As Integer = 0
            For r As Integer = 0 To rows.GetUpperBound(0)
                Dim superNo As String = If(CStr(rows(r, 2)) = "", "_root", CStr(rows(r, 2)))
                Dim sup As ESDept = repo.GetOne(superNo)
                Dim d As ESDept = If(repo.GetOne(CStr(rows(r, 0))), New ESDept With {.No = CStr(rows(r, 0))})
                d.Name = CStr(rows(r, 1))
                d.SuperNo = superNo
                If sup IsNot Nothing Then d.IsOuter = sup.IsOuter
                If sup IsNot Nothing AndAlso repo.Save(d) Then n += 1 Else txtLog.AppendText(d.No & ": " & repo.ErrDescription & vbCrLf)
            Next
            txtLog.AppendText(ErrorControl.GetErrMsg(LoadResString("R50295", "导入 @ 个部门"), n))
            Return txtLog.Lines.Length <= 1
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
            Return False
        End Try
    End Function
End Class
End Namespace
