' A modal dialog manages the one sub-template attached to a Word template record, which
' ShowAndReturn stores before showing, so the field must be set before Load runs. On load, the
' buttons are set from whether the record already has a sub-template path. The user picks a docx
' path, and OK saves it through the repository under the record's id and current user, then closes
' with OK. Delete removes it through the repository, clears the local path and refreshes the
' buttons.
Imports ESBasic
Imports ES2012.ESPlus
Imports ESBasic.Helpers
Imports System.IO
Namespace FenvaVex
Public Class frmDgn_WordSubTmp

    Private m_oESTmpWord As ESTmpWord
    Public Overloads Function ShowAndReturn(ByVal tmpWord As ESTmpWord) As System.Windows.Forms.DialogResult
        m_oESTmpWord = tmpWord
        Return Me.ShowDialog()
    End Function
    Private Sub frmDgn_WordSubTmp_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ShowData()
        Catch ex As Exception
            EchoError(Err.Number, Err.Description, , True)

        End Try
    End Sub
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click


        ' Validation only checks that a path was chosen, not that the file exists.
        If Not Valid() Then
            Return
        End If
        Dim oRepo As New ESTmpWordRepo()
        oRepo.Connect(g_newConnState)

        Dim bReturn As Boolean = oRepo.SaveSubTmp(m_oESTmpWord.RtId, g_newConnState.loginInfo.userId, Me.txtAddTmp.Text, True)
        ' On a failed save the dialog stays open, so the user can retry or cancel.
        If Not bReturn Then
            EchoError(oRepo.ErrNumber, oRepo.ErrDescription, , True)
            Return
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Function Valid() As Boolean
        If String.IsNullOrEmpty(Me.txtAddTmp.Text) Then
            EchoError(-1, ResourceControl.LoadResString("R70405", "请选择子模板文件"), , True)
            Return False
        End If
        Return True
     
    End Function
    Private Sub ShowData()


        BtnState()

    End Sub
    Private Sub BtnState()
        ' Adding and deleting or downloading are exclusive: an empty or null SubTmpFile enables
        ' only the add group, and any path enables only delete and download.
        Me.grpAddSubTmp.Enabled = String.IsNullOrEmpty(m_oESTmpWord.SubTmpFile)
        Me.cmdDel.Enabled = Not String.IsNullOrEmpty(m_oESTmpWord.SubTmpFile)
        Me.cmdDownLoadSub.Enabled = Not String.IsNullOrEmpty(m_oESTmpWord.SubTmpFile)
    End Sub
    Private Sub cmdDownLoadMain_Click(sender As Object, e As EventArgs) Handles cmdDownLoadMain.Click
      
        DownLoadTmpFile(m_oESTmpWord.TmpFile)

    End Sub
    Private Sub cmdDownLoadSub_Click(sender As Object, e As EventArgs) Handles cmdDownLoadSub.Click
       
        DownLoadTmpFile(m_oESTmpWord.SubTmpFile)
    End Sub
    Private Sub DownLoadTmpFile(ByVal fileName As String)

        Dim emptyName As String
        Dim defPath As String = SettingXmlHelper.GetDftPath(CESEnum_pathType.ExportTmpWordPath)
        emptyName = ModFolder.SelectFileDlg("docx", False, defPath)
        ' An empty result means the save dialog was cancelled.
        If emptyName = "" Then Exit Sub
        Dim sourceFile As String = fileName
        ' A file that is not Open XML is converted into a fixed temp file in the work folder; if
        ' conversion fails, the original file is copied unchanged.
        If Not XmlWord.IsOpenXml(sourceFile) Then
            If XmlWord.WordToDocx(sourceFile, g_newConnState.loginInfo.workDir & "\wordTmp.docx") Then
                sourceFile = g_newConnState.loginInfo.workDir & "\wordTmp.docx"
            End If
        End If
        ' File.Copy without overwrite throws when the target exists, hence the delete first.
        If System.IO.File.Exists(emptyName) Then System.IO.File.Delete(emptyName)
        System.IO.File.Copy(sourceFile, emptyName)

    End Sub
    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click
        If EchoMsg(ResourceControl.LoadResString("R70407", "确定要删除子模板吗？"), QuestionStyle, ResourceControl.LoadResString("14")).Equals(Windows.Forms.DialogResult.No) Then
            Return
        End If
        Dim oRepo As New ESTmpWordRepo()
        oRepo.Connect(g_newConnState)
        Dim bReturn As Boolean = oRepo.DeleteSubTmp(m_oESTmpWord.RtId, g_newConnState.loginInfo.userId)
        If Not bReturn Then
            EchoError(oRepo.ErrNumber, oRepo.ErrDescription, , True)
            Return
        End If
        ' The local path is cleared only after the repository delete succeeds, so BtnState enables
        ' adding again.
        m_oESTmpWord.SubTmpFile = ""

        BtnState()
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Dim filter As String
        filter = "docx"
        Dim sFile As String = ModFolder.SelectFileDlg(filter)
        If String.IsNullOrEmpty(sFile) Then
            Return
        End If
        Me.txtAddTmp.Text = sFile
    End Sub
End Class
End Namespace
