Imports System.Xml
''' <summary>
''' The client's own settings: Setting.xml in the application folder (&lt;Setting&gt;&lt;item key=".."&gt;value&lt;/item&gt;...),
''' read once per session by GetUiSetting.
''' </summary>
Partial Public Class SettingXmlHelper
    Private Shared s_hSettings As Dictionary(Of String, String)

    Private Shared Function AppFolder() As String
        Return If(s_sAppPath <> "", s_sAppPath, AppDomain.CurrentDomain.BaseDirectory)
    End Function

    ''' <summary>(Re)reads the settings of Setting.xml; a missing or unreadable file gives none.</summary>
    Public Shared Sub GetUiSetting()
        s_hSettings = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim sFile As String = IO.Path.Combine(AppFolder(), "Setting.xml")
        If Not IO.File.Exists(sFile) Then Return
        Try
            Dim doc As New XmlDocument
            doc.Load(sFile)
            For Each item As XmlElement In doc.DocumentElement.SelectNodes("item")
                s_hSettings(item.GetAttribute("key")) = item.InnerText
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The language chosen for the client (zh-cn, en, zh-tw), "" when none is set.</summary>
    Public Shared Function GetLanguage() As String
        If s_hSettings Is Nothing Then GetUiSetting()
        Dim v As String = ""
        s_hSettings.TryGetValue("Language", v)
        Return If(v, "")
    End Function

    ''' <summary>
    ''' Trims the server names saved in LoginInfo.xml and drops the entries left without a name, so
    ''' one server is not kept twice (" host" and "host").
    ''' </summary>
    Public Shared Sub RepairIpErrorInXmlFile()
        Dim sFile As String = IO.Path.Combine(AppFolder(), "LoginInfo.xml")
        If Not IO.File.Exists(sFile) Then Return
        Try
            Dim doc As New XmlDocument
            doc.Load(sFile)
            Dim changed As Boolean = False
            For Each srv As XmlElement In doc.DocumentElement.SelectNodes("server")
                Dim name As String = srv.GetAttribute("name")
                If name.Trim() = "" Then
                    doc.DocumentElement.RemoveChild(srv)
                    changed = True
                ElseIf name <> name.Trim() Then
                    srv.SetAttribute("name", name.Trim())
                    changed = True
                End If
            Next
            If changed Then doc.Save(sFile)
        Catch ex As Exception
        End Try
    End Sub
End Class
