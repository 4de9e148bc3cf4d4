Imports System.Xml

''' <summary>
''' The print settings of a template's sheets as the add-in keeps them:
''' &lt;PrintProp&gt;&lt;RT RtId&gt;&lt;Sheet sh&gt;&lt;Prop PropType PropName PropValue1 PropValue2 DisplayValue/&gt;.
''' </summary>
Public Module modPrint
    Public Enum esPropName
        ePageHeader
        ePageFooter
        ePageOrientation
        ePageMarginL
        ePageMarginR
        ePagePaperSize
    End Enum

    ''' <summary>The names the properties are stored under, by esPropName.</summary>
    Public ReadOnly gaPrintPropName() As String = {"PageHeader", "PageFooter", "Orientation", "MarginL", "MarginR", "PaperSize"}

    ''' <summary>Whether the print service (printing in the background) runs; none runs here.</summary>
    Public gbPrtServiceRunning As Boolean

    ''' <summary>The printers' paper sizes are read by the print service; without it there are none to read.</summary>
    Public Sub GetPaperInfo()
    End Sub

    ''' <summary>The value of property prop on the sheet node (PropValue1), else def.</summary>
    Public Function Print_getPropVal(ByVal sheetNode As XmlElement, ByVal prop As esPropName, ByVal def As String, ByVal v2 As String, ByVal disp As String) As String
        If sheetNode Is Nothing Then Return def
        Dim p As XmlElement = sheetNode.SelectSingleNode("Prop[@PropName='" & gaPrintPropName(prop) & "']")
        Return If(p Is Nothing, def, p.GetAttribute("PropValue1"))
    End Function

    ''' <summary>The selected cells' address (without "$") and, as the header or footer text, that address as a cell reference.</summary>
    Public Sub Print_getAddress(ByVal selection As String, ByRef address As String, ByRef value1 As String)
        address = Replace(selection, "$", "")
        value1 = "&[" & address & "]"
    End Sub

    ''' <summary>Puts property oProp into root (&lt;RT&gt;&lt;Sheet&gt;&lt;Prop&gt;); an empty PropValue1 removes it.</summary>
    Public Sub PopulateRTPrintProp(ByVal root As XmlElement, ByVal oProp As ESSheetProp)
        Dim doc As XmlDocument = root.OwnerDocument
        Dim rt As XmlElement = root.SelectSingleNode("RT")
        If rt Is Nothing Then
            rt = root.AppendChild(doc.CreateElement("RT"))
            rt.SetAttribute("RtId", oProp.RtId)
        End If
        Dim sh As XmlElement = rt.SelectSingleNode("Sheet[@sh='" & oProp.Sh & "']")
        If sh Is Nothing Then
            sh = rt.AppendChild(doc.CreateElement("Sheet"))
            sh.SetAttribute("sh", CStr(oProp.Sh))
        End If
        Dim p As XmlElement = sh.SelectSingleNode("Prop[@PropName='" & oProp.PropName & "']")
        If oProp.PropValue1 = "" Then
            If p IsNot Nothing Then sh.RemoveChild(p)
            Exit Sub
        End If
        If p Is Nothing Then p = sh.AppendChild(doc.CreateElement("Prop"))
        p.SetAttribute("PropType", CStr(oProp.PropType))
        p.SetAttribute("PropName", oProp.PropName)
        p.SetAttribute("PropValue1", oProp.PropValue1)
        p.SetAttribute("PropValue2", oProp.PropValue2)
        p.SetAttribute("DisplayValue", oProp.DisplayValue)
    End Sub
End Module
