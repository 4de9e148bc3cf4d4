Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.Text.RegularExpressions

Namespace FenvaVex
''' <summary>The Word documents' files (through DocumentFormat.OpenXml): whether a file is a .docx, a
''' Word XML document (flat OPC, "*.xml") turned into one, and a document made from a Word template.</summary>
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

    Private Shared ReadOnly s_Fld As New Regex("\{([\p{L}\p{N}_]+)\.([\p{L}\p{N}_]+)\}")

    ''' <summary>
    ''' Writes file: the Word template tmp's document with each {table.field} of its tables filled from data
    ''' ("T{rttId}|style" or "table|style" to field name to the list of its WordData). A field of a list
    ''' table (style other than 1) in a table row repeats the row for each of its values; elsewhere a field
    ''' takes its first value. 0 when written; -1 when the template is no .docx (nor Word XML document),
    ''' -2 when a PDF is asked for (no converter here).
    ''' </summary>
    Public Shared Function FillDataToWord(ByVal tmp As ESTmpWord, ByVal data As Hashtable, ByVal file As String, ByVal connState As CESTypeConnState, ByVal overwrite As Boolean) As Integer
        If tmp.ExportFileType = CESEnum_ExportFileType.pdf Then Return -2
        If Not IsOpenXml(tmp.TmpFile) AndAlso Not WordToDocx(tmp.TmpFile, file) Then Return -1
        If IsOpenXml(tmp.TmpFile) Then IO.File.Copy(tmp.TmpFile, file, overwrite)

        Dim repo As New ESRtTableWordRepo
        repo.Connect(connState)
        Dim rtts As ESRtTablesWord = repo.GetRtTablesOnRt(tmp.RtId)
        If rtts Is Nothing Then Throw New Exception(repo.ErrDescription)
        ' table name -> (field name -> values), and the list tables' names
        Dim vals As New Dictionary(Of String, Hashtable)(StringComparer.OrdinalIgnoreCase), lists As New List(Of String)
        For Each k As String In data.Keys
            Dim a() As String = k.Split("|"c)
            Dim name As String = a(0)
            For Each t As ESRtTableWord In rtts
                If "T" & t.Id = a(0) Then name = t.Name
            Next
            vals(name) = data(k)
            If a.Length > 1 AndAlso a(1) <> "1" Then lists.Add(name)
        Next

        Using doc As WordprocessingDocument = WordprocessingDocument.Open(file, True)
            Dim body As Body = doc.MainDocumentPart.Document.Body
            For Each row As TableRow In body.Descendants(Of TableRow)().ToList()
                Dim n As Integer = 0
                For Each m As Match In s_Fld.Matches(row.InnerText)
                    If lists.Contains(m.Groups(1).Value) Then n = Math.Max(n, Values(vals, m).Count)
                Next
                If n = 0 Then Continue For
                For i As Integer = 0 To n - 1
                    Dim copy As TableRow = CType(row.CloneNode(True), TableRow)
                    Fill(copy, vals, i)
                    row.InsertBeforeSelf(copy)
                Next
                row.Remove()
            Next
            Fill(body, vals, 0)
            doc.MainDocumentPart.Document.Save()
        End Using
        Return 0
    End Function

    ''' <summary>The values of the field m names; none when data has no such table or field.</summary>
    Private Shared Function Values(ByVal vals As Dictionary(Of String, Hashtable), ByVal m As Match) As ArrayList
        If Not vals.ContainsKey(m.Groups(1).Value) OrElse Not vals(m.Groups(1).Value).ContainsKey(m.Groups(2).Value) Then Return New ArrayList
        Return CType(vals(m.Groups(1).Value)(m.Groups(2).Value), ArrayList)
    End Function

    ''' <summary>Puts value i of each field into the paragraphs of e that name one ("" when it has none).</summary>
    Private Shared Sub Fill(ByVal e As DocumentFormat.OpenXml.OpenXmlElement, ByVal vals As Dictionary(Of String, Hashtable), ByVal i As Integer)
        For Each p As Paragraph In e.Descendants(Of Paragraph)().ToList()
            If Not s_Fld.IsMatch(p.InnerText) Then Continue For
            Dim texts As List(Of Text) = p.Descendants(Of Text)().ToList()
            texts(0).Text = s_Fld.Replace(p.InnerText, Function(m) ToText(Values(vals, m), i))
            texts(0).Space = DocumentFormat.OpenXml.SpaceProcessingModeValues.Preserve
            For j As Integer = 1 To texts.Count - 1
                texts(j).Text = ""
            Next
        Next
    End Sub

    ''' <summary>Value i of l as text, a date in its format (CESEnum_TimeFmt); "" when there is none.</summary>
    Private Shared Function ToText(ByVal l As ArrayList, ByVal i As Integer) As String
        If i >= l.Count Then Return ""
        Dim d As WordData = CType(l(i), WordData)
        If d.Val Is Nothing OrElse IsDBNull(d.Val) Then Return ""
        If d.BaseType <> CESEnum_BaseType.esBaseTypeDate OrElse Not IsDate(d.Val) Then Return CStr(d.Val)
        Dim t As Date = CDate(d.Val)
        Select Case CType(d.TimeFmt, CESEnum_TimeFmt)
            Case CESEnum_TimeFmt.PureDate : Return t.ToString("yyyy-MM-dd")
            Case CESEnum_TimeFmt.PureTime : Return t.ToString("HH:mm:ss")
            Case CESEnum_TimeFmt.DateTime : Return t.ToString("yyyy-MM-dd HH:mm:ss")
            Case CESEnum_TimeFmt.YearMonth : Return t.ToString("yyyy-MM")
        End Select
        Return t.ToString(If(t.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"))
    End Function
End Class
End Namespace
