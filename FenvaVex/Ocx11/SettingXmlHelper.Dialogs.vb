''' <summary>The workbench dialogs' settings in Setting.xml: the printer of a template's forms, the export of pictures and attachments.</summary>
Partial Public Class SettingXmlHelper
    ''' <summary>The printer last used for the forms of template rtId ("" none).</summary>
    Public Shared Function GetPrinterSetting(ByVal rtId As String) As String
        Return GetItem("Printer_" & rtId)
    End Function

    Public Shared Sub SetPrinterSetting(ByVal rtId As String, ByVal printer As String)
        SaveItem("Printer_" & rtId, printer)
    End Sub

    ''' <summary>The value of type T kept under key (as XML), Nothing when none.</summary>
    Public Shared Function LoadSetting(Of T)(ByVal key As String) As T
        Dim v As String = GetItem(key)
        If v = "" Then Return Nothing
        Using r As New IO.StringReader(v)
            Return CType(New Xml.Serialization.XmlSerializer(GetType(T)).Deserialize(r), T)
        End Using
    End Function

    Public Shared Sub SaveSetting(Of T)(ByVal key As String, ByVal value As T)
        Using w As New IO.StringWriter
            Call New Xml.Serialization.XmlSerializer(GetType(T)).Serialize(w, value)
            SaveItem(key, w.ToString)
        End Using
    End Sub

    ''' <summary>Whether the pictures and attachments exported from template rtId's records are unzipped.</summary>
    Public Shared Function GetExportLinkPicSettingUnzip(ByVal rtId As String) As Boolean
        Return GetItem("ExportLinkPicUnzip_" & rtId) = "1"
    End Function

    Public Shared Sub SaveExportLinkPicSettingUnzip(ByVal rtId As String, ByVal unzip As Boolean)
        SaveItem("ExportLinkPicUnzip_" & rtId, If(unzip, "1", "0"))
    End Sub
End Class
