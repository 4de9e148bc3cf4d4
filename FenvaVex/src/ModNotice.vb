Namespace FenvaVex
Module ModNotice
    ''' <summary>
    ''' A message's text as typed (toSpec) in the form it is stored in: its line breaks as \n, so
    ''' that one line holds it; and back (Not toSpec).
    ''' </summary>
    Public Function NoticeDesc2Spec(ByVal desc As String, ByVal toSpec As Boolean) As String
        If String.IsNullOrEmpty(desc) Then Return ""
        If toSpec Then Return Replace(desc, vbCrLf, "\n")
        Return Replace(desc, "\n", vbCrLf)
    End Function
End Module
End Namespace
