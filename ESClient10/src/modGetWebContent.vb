Imports System.Xml
Imports Microsoft.Office.Interop

''' <summary>
''' The web form of a template: the sizes of its rows and columns, as the web page lays the sheet out.
''' </summary>
Public Module modGetWebContent
    ''' <summary>Adds &lt;row i height/&gt; under att for each used row whose height is not the standard one.</summary>
    Public Sub GetCss_GetRowsHeight(ByVal att As XmlElement, ByVal sh As Excel.Worksheet, ByVal stdHeight As Double, ByVal doc As XmlDocument)
        Dim used As Excel.Range = sh.UsedRange
        For r As Integer = 1 To used.Row + used.Rows.Count - 1
            Dim h As Double = CDbl(sh.Cells(r, 1).RowHeight)
            If h <> stdHeight Then
                Dim e As XmlElement = att.AppendChild(doc.CreateElement("row"))
                e.SetAttribute("i", r.ToString)
                e.SetAttribute("height", h.ToString)
            End If
        Next
    End Sub

    ''' <summary>Adds &lt;col i width/&gt; under att for each used column whose width is not the standard one.</summary>
    Public Sub GetCss_GetColsWidth(ByVal att As XmlElement, ByVal sh As Excel.Worksheet, ByVal stdWidth As Double, ByVal doc As XmlDocument)
        Dim used As Excel.Range = sh.UsedRange
        For c As Integer = 1 To used.Column + used.Columns.Count - 1
            Dim w As Double = CDbl(sh.Cells(1, c).Width)
            If w <> stdWidth Then
                Dim e As XmlElement = att.AppendChild(doc.CreateElement("col"))
                e.SetAttribute("i", c.ToString)
                e.SetAttribute("width", w.ToString)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The style sheet of the active book's web form: for each sheet (class sh&lt;index&gt;) the sizes of
    ''' its rows (.r&lt;n&gt;) and columns (.c&lt;n&gt;) in points. False with errMsg when it can't be made.
    ''' </summary>
    Public Function tmp_createWebContent(ByRef css As String, ByVal sBk As String, ByVal tabs As String, Optional ByVal sPath As String = "", Optional ByRef errMsg As String = "") As Boolean
        Try
            Dim sb As New Text.StringBuilder
            For Each sh As Excel.Worksheet In m_oXl.ActiveWorkbook.Worksheets
                Dim used As Excel.Range = sh.UsedRange
                For r As Integer = 1 To used.Row + used.Rows.Count - 1
                    sb.AppendFormat(".sh{0} .r{1}{{height:{2}pt}}", sh.Index, r, sh.Cells(r, 1).RowHeight).AppendLine()
                Next
                For c As Integer = 1 To used.Column + used.Columns.Count - 1
                    sb.AppendFormat(".sh{0} .c{1}{{width:{2}pt}}", sh.Index, c, sh.Cells(1, c).Width).AppendLine()
                Next
            Next
            css = sb.ToString
            Return True
        Catch ex As Exception
            errMsg = ex.Message
            Return False
        End Try
    End Function
End Module
