Namespace FenvaVex
''' <summary>The Word templates' files: a new Word template, its file exported.</summary>
Partial Public Class CesControl
    ''' <summary>Writes the file of Word template rtId where the user chooses; True when written.</summary>
    Public Shared Function ExportWordTmp(ByVal rtId As String) As Boolean
        Dim repo As New ESTmpWordRepo
        repo.Connect(g_newConnState, "", "")
        Dim t As ESTmpWord = repo.GetOne(rtId, CESEnum_KeyName.esByRt, False, "", False, False)
        If t Is Nothing Then
            EchoError(repo.ErrNumber, repo.ErrDescription, "", True, 0)
            Return False
        End If
        Dim file As String = SelectFileDlg(t.Ext, False)
        If file = "" Then Return False
        If Not repo.GetTmpFile(rtId, file, t.FileExt(True), t.FileFormat, True) Then
            EchoError(repo.ErrNumber, repo.ErrDescription, t.RtName, True, 0)
            Return False
        End If
        Return True
    End Function
End Class
End Namespace
