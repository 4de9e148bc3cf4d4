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
    Private Shared Function GetItem(ByVal key As String) As String
        If s_hSettings Is Nothing Then GetUiSetting()
        Dim v As String = ""
        s_hSettings.TryGetValue(key, v)
        Return If(v, "")
    End Function

    ''' <summary>Sets an item of Setting.xml (the file is made when missing).</summary>
    Private Shared Sub SaveItem(ByVal key As String, ByVal value As String)
        If s_hSettings Is Nothing Then GetUiSetting()
        s_hSettings(key) = value
        Dim sFile As String = IO.Path.Combine(AppFolder(), "Setting.xml")
        Dim doc As New XmlDocument
        If IO.File.Exists(sFile) Then doc.Load(sFile) Else doc.AppendChild(doc.CreateElement("Setting"))
        Dim item As XmlElement = Nothing
        For Each e As XmlElement In doc.DocumentElement.SelectNodes("item")
            If String.Equals(e.GetAttribute("key"), key, StringComparison.OrdinalIgnoreCase) Then item = e
        Next
        If item Is Nothing Then
            item = doc.CreateElement("item")
            item.SetAttribute("key", key)
            doc.DocumentElement.AppendChild(item)
        End If
        item.InnerText = value
        doc.Save(sFile)
    End Sub

    ''' <summary>The spreadsheet editor chosen in the personal settings ("" the default), with its program path.</summary>
    Public Shared Function GetDefaultEditor(ByRef path As String) As String
        path = GetItem("DefaultEditorPath")
        Return GetItem("DefaultEditor")
    End Function

    Public Shared Sub SaveDefaultEditor(ByVal editor As String, ByVal path As String)
        SaveItem("DefaultEditor", editor)
        SaveItem("DefaultEditorPath", path)
    End Sub

    ''' <summary>Puts a dialog where and as large as it was last closed (per form name, key and index).</summary>
    Public Shared Sub LoadFormSettingsXml(ByVal frm As Form, Optional ByVal key As String = "", Optional ByVal index As Integer = 0)
        Dim v() As String = GetItem("Form." & frm.Name & "." & key & "." & index).Split(","c)
        If v.Length <> 4 Then Return
        frm.StartPosition = FormStartPosition.Manual
        frm.Bounds = New Rectangle(CInt(v(0)), CInt(v(1)), CInt(v(2)), CInt(v(3)))
    End Sub

    Public Shared Sub SaveFormSettingsXml(ByVal frm As Form, Optional ByVal key As String = "", Optional ByVal index As Integer = 0)
        If frm.WindowState <> FormWindowState.Normal Then Return
        Dim b As Rectangle = frm.Bounds
        SaveItem("Form." & frm.Name & "." & key & "." & index, b.X & "," & b.Y & "," & b.Width & "," & b.Height)
    End Sub
    ''' <summary>What closing the main window does (close, else hide) and whether it asks first.</summary>
    Public Shared Sub SaveCloseConfig(ByVal close As Boolean, ByVal hint As Boolean)
        SaveItem("CloseApp", If(close, "1", "0"))
        SaveItem("CloseHint", If(hint, "1", "0"))
    End Sub

    ''' <summary>The designer grids' sort orders: grid key -> (column, order), kept as "key=column:order;...".</summary>
    Public Shared Function LoadGridSort() As Dictionary(Of String, KeyValuePair(Of String, SortOrder))
        Dim d As New Dictionary(Of String, KeyValuePair(Of String, SortOrder))
        For Each s As String In GetItem("GridSort").Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim kv() As String = s.Split("="c), co() As String = If(kv.Length = 2, kv(1).Split(":"c), New String() {})
            If co.Length = 2 Then d(kv(0)) = New KeyValuePair(Of String, SortOrder)(co(0), CType(CInt(co(1)), SortOrder))
        Next
        Return d
    End Function

    Public Shared Sub SaveGridSort(ByVal sorts As Dictionary(Of String, KeyValuePair(Of String, SortOrder)))
        SaveItem("GridSort", String.Join(";", sorts.Select(Function(p) p.Key & "=" & p.Value.Key & ":" & CInt(p.Value.Value))))
    End Sub
End Class

''' <summary>The switches of Setting.xml the client's screens read.</summary>
Public Class CustomSetting
    ''' <summary>Users may register themselves (system management shows the registered users).</summary>
    Public ReadOnly Property RegUserEnabled As Boolean
        Get
            Return SettingXmlHelper.GetSetting("RegUserEnabled") = "1"
        End Get
    End Property
End Class

Partial Public Class SettingXmlHelper
    ''' <summary>The value of key in Setting.xml, "" when none.</summary>
    Public Shared Function GetSetting(ByVal key As String) As String
        If s_hSettings Is Nothing Then GetUiSetting()
        Dim v As String = ""
        s_hSettings.TryGetValue(key, v)
        Return If(v, "")
    End Function

    ''' <summary>The folder last used for files of this kind (the client's CESEnum_pathType).</summary>
    Public Shared Function GetDftPath(ByVal pathType As Integer) As String
        Return GetSetting("DftPath" & pathType)
    End Function

    ''' <summary>Keeps the folder used for files of this kind in Setting.xml.</summary>
    Public Shared Sub SetDftPath(ByVal pathType As Integer, ByVal path As String)
        If s_hSettings Is Nothing Then GetUiSetting()
        Dim sFile As String = IO.Path.Combine(AppFolder(), "Setting.xml")
        Dim doc As New XmlDocument
        If IO.File.Exists(sFile) Then doc.Load(sFile) Else doc.LoadXml("<Setting/>")
        Dim item As XmlElement = CType(doc.DocumentElement.SelectSingleNode("item[@key='DftPath" & pathType & "']"), XmlElement)
        If item Is Nothing Then
            item = doc.CreateElement("item")
            item.SetAttribute("key", "DftPath" & pathType)
            doc.DocumentElement.AppendChild(item)
        End If
        item.InnerText = path
        doc.Save(sFile)
        s_hSettings("DftPath" & pathType) = path
    End Sub
End Class
