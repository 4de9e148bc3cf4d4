Namespace FenvaVex
''' <summary>The designer's template files: export to and import from a template package (*.esx).</summary>
Partial Public Class CesControl
    ''' <summary>
    ''' Imports the templates of package file (asked for when ""): each under its own name, or under one the
    ''' user gives where that is taken. True when one or more came in.
    ''' </summary>
    Public Shared Function ImportTmps(ByVal file As String) As Boolean
        If file = "" Then
            Dim dlg As New OpenFileDialog With {.Filter = "*.esx|*.esx", .InitialDirectory = SettingXmlHelper.GetDftPath(CESEnum_pathType.ImportTmpPath)}
            If dlg.ShowDialog() <> DialogResult.OK Then Return False
            file = dlg.FileName
            SettingXmlHelper.SetDftPath(CESEnum_pathType.ImportTmpPath, IO.Path.GetDirectoryName(file))
        End If
        Dim ds As New DataSet
        ds.ReadXml(file, XmlReadMode.ReadSchema)
        Dim repo As New cTmpRepo
        repo.Connect(g_newConnState)
        Dim done As New List(Of String)
        For Each t As DataRow In ds.Tables("Tmp").Rows
            Dim name As String = CStr(t("Name")), newRtId As String = ""
            Do Until repo.ImportTmp(ds, CStr(t("RtId")), name, newRtId)
                ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, name)
                If New FrmPubInput().ShowAndReturn("模板名称", "导入模板", name) <> DialogResult.OK Then Exit Do
            Loop
            If newRtId <> "" Then done.Add(name)
        Next
        If done.Count > 0 Then ErrorControl.EchoMsg("已导入模板：" & String.Join(", ", done.ToArray()))
        Return done.Count > 0
    End Function

    ''' <summary>Exports the templates rtIds ("id,id") into a package file (asked for when ""); True when written.</summary>
    Public Shared Function ExportTmps(ByVal rtIds As String, Optional ByVal file As String = "") As Boolean
        If file = "" Then
            Dim dlg As New SaveFileDialog With {.Filter = "*.esx|*.esx", .InitialDirectory = SettingXmlHelper.GetDftPath(CESEnum_pathType.ExportTmpPath)}
            If dlg.ShowDialog() <> DialogResult.OK Then Return False
            file = dlg.FileName
            SettingXmlHelper.SetDftPath(CESEnum_pathType.ExportTmpPath, IO.Path.GetDirectoryName(file))
        End If
        Dim repo As New cTmpRepo
        repo.Connect(g_newConnState)
        Dim ds As DataSet = repo.ExportTmps(rtIds)
        If ds Is Nothing Then
            ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, "")
            Return False
        End If
        ds.WriteXml(file, XmlWriteMode.WriteSchema)
        Return True
    End Function
End Class
End Namespace
