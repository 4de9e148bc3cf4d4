Imports DocumentFormat.OpenXml.Packaging

Namespace FenvaVex
''' <summary>The Word documents' files (through DocumentFormat.OpenXml): whether a file is a .docx, and a
''' Word XML document (flat OPC, "*.xml") turned into one.</summary>
Partial Public Class XmlWord
    ''' <summary>True when file is an Office Open XML Word document (.docx).</summary>
    Public Shared Function IsOpenXml(ByVal file As String) As Boolean
        Try
            Using doc As WordprocessingDocument = WordprocessingDocument.Open(file, False)
                Return doc.MainDocumentPart IsNot Nothing
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Writes the Word XML document file as the .docx dest; False when file is no such document.</summary>
    Public Shared Function WordToDocx(ByVal file As String, ByVal dest As String) As Boolean
        Try
            Using doc As WordprocessingDocument = WordprocessingDocument.FromFlatOpcString(IO.File.ReadAllText(file))
                Using copy As OpenXmlPackage = doc.Clone(dest)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
End Namespace
