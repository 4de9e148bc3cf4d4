Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing

Namespace FenvaVex
''' <summary>The Word templates' files: a new Word template, its file exported, the fields its text names.</summary>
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

    ''' <summary>A new Word template in class classId (frmDgn_TmpNewWord); True when saved.</summary>
    Public Shared Function NewTmpWord(ByVal classId As Integer) As Boolean
        Return New frmDgn_TmpNewWord().ShowAndReturn("", "", classId) = DialogResult.OK
    End Function

    ''' <summary>Writes an empty Word document to file.</summary>
    Public Shared Sub NewBlankDocx(ByVal file As String)
        Using doc As WordprocessingDocument = WordprocessingDocument.Create(file, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            doc.AddMainDocumentPart().Document = New Document(New Body(New Paragraph()))
        End Using
    End Sub

    ''' <summary>Places on Word template rtId the tables and fields the text of file names as {table.field}.</summary>
    Public Shared Function PlaceWordFields(ByVal rtId As String, ByVal file As String) As Boolean
        Dim names As New List(Of String)
        Using doc As WordprocessingDocument = WordprocessingDocument.Open(file, False)
            For Each p As Paragraph In doc.MainDocumentPart.Document.Body.Descendants(Of Paragraph)()
                For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(p.InnerText, "\{([\p{L}\p{N}_]+)\.([\p{L}\p{N}_]+)\}")
                    Dim n As String = m.Groups(1).Value & "." & m.Groups(2).Value
                    If Not names.Contains(n) Then names.Add(n)
                Next
            Next
        End Using
        Dim repo As New ESDBTableWordRepo
        repo.Connect(g_newConnState, "", "")
        If repo.PlaceFields(rtId, names) Then Return True
        EchoError(repo.ErrNumber, repo.ErrDescription, "", True, 0)
        Return False
    End Function
End Class
End Namespace
